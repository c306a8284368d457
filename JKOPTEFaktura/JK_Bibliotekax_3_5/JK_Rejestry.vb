Imports Microsoft.Win32

''' <summary>
''' The program's settings, kept as values of its own key under HKEY_CURRENT_USER\Software\JK.
''' </summary>
Public Module JK_Rejestry

    Private Function Klucz() As RegistryKey
        Return Registry.CurrentUser.CreateSubKey("Software\JK\" & Application.ProductName)
    End Function

    Public Sub Rejestr_Zapisz(ByVal _Nazwa As String, ByVal _Wartosc As Object)
        Using k As RegistryKey = Klucz()
            k.SetValue(_Nazwa, _Wartosc.ToString())
        End Using
    End Sub

    ''' <summary>
    ''' A missing value reads as "", so callers can always call ToString on the result.
    ''' </summary>
    Public Function Rejestr_Odczytaj(ByVal _Nazwa As String) As Object
        Using k As RegistryKey = Klucz()
            Return k.GetValue(_Nazwa, "")
        End Using
    End Function

    Public Function Rejestr_Czy_jest(ByVal _Nazwa As String) As Boolean
        Using k As RegistryKey = Klucz()
            Return k.GetValue(_Nazwa) IsNot Nothing
        End Using
    End Function

    ''' <summary>
    ''' The folder of the accounting system, set in the connection dialog.
    ''' </summary>
    Public Function Rejestr_Odczytaj_Sciezka_Optima() As String
        Return Rejestr_Odczytaj("Sciezka_Optima").ToString()
    End Function
End Module
