Imports System.Net

''' <summary>
''' The program's licence, fetched from the licence server at the address in the
''' "Licencja_Serwer" setting. Without a valid licence the program runs as a demo.
''' </summary>
Public Module Module_JK_Licencja
    Public _Czy_Wersja_Demo As Boolean = True
    Public _Wymus_Pobranie_Licencji As Boolean = False
    Private _Licencja As String = ""

    ''' <summary>
    ''' True (demo) unless the server answers "LICENCJA &lt;program&gt; &lt;yyyy-MM-dd&gt;" with a
    ''' date not yet past.
    ''' </summary>
    Public Function JK_Czy_Demo() As Boolean
        If _Wymus_Pobranie_Licencji Or _Licencja = "" Then
            _Licencja = ""
            Try
                Dim adres As String = JK_Rejestry.Rejestr_Odczytaj("Licencja_Serwer").ToString()
                If adres = "" Then adres = "http://localhost:8766/licencja"
                Using w As New WebClient
                    _Licencja = w.DownloadString(adres & "?program=" & Uri.EscapeDataString(Application.ProductName)).Trim()
                End Using
            Catch ex As Exception
                ' No answer or a refusal: no licence.
            End Try
        End If
        Dim czesci As String() = _Licencja.Split(" "c)
        If czesci.Length = 3 AndAlso czesci(0) = "LICENCJA" AndAlso czesci(1) = Application.ProductName Then
            Dim data As Date
            If Date.TryParseExact(czesci(2), "yyyy-MM-dd", Nothing, Globalization.DateTimeStyles.None, data) AndAlso data >= Today Then Return False
        End If
        Return True
    End Function
End Module
