Imports JK_Bibliotekax_3_5.Module_Form_Status

''' <summary>
''' Prints documents of the accounting system to PDF through its print engine, under a login of
''' the operator from the settings.
''' </summary>
Public Module JK_DrukujOPT_Module
    Private Application As MelnoRio.Application = Nothing
    Private Login As MelnoRio.ILogin = Nothing
    Private _katalog As String = Environment.CurrentDirectory

    ''' <summary>
    ''' Logs in as the operator with the JK_Kr-stored password into the company of "Serwer_Baza";
    ''' returns the login, or Nothing when it fails.
    ''' </summary>
    Public Function JK_OPT_Drukuj_Zaloguj() As MelnoRio.ILogin
        Try
            Form_Status_Dodaj_Opis("Logowanie do wydruków Opt!my...")
            Application = New MelnoRio.ApplicationClass
            _katalog = Environment.CurrentDirectory
            Environment.CurrentDirectory = JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj_Sciezka_Optima
            Application.LockApp(513, 5000)
            Login = Application.Login(JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Nakladka_Operator"), JK_Bibliotekax_3_5.Module_JK_Funkcje.JK_Kr(JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Nakladka_Haslo"), False, ""), Replace(JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Serwer_Baza"), "CDN_", ""))
            Form_Status_Dodaj_Opis("Logowanie do wydruków Opt!my poprawne.")
            Return Login
        Catch ex As Exception
            Form_Status_Dodaj_Opis("#CBłąd: " & If(ex.InnerException, ex).Message)
            JK_OPT_Drukuj_Wyloguj()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Prints the record that _Filtr selects with the standard (_Standard) or user print
    ''' _ID_Wydruku and the parameters ({name, value} each) to _Plik_PDF; True when the file is
    ''' written.
    ''' </summary>
    Public Function JK_OPT_Drukuj_Do_PDF(ByVal _Standard As Boolean, ByVal _ID_Wydruku As Integer, ByVal _Filtr As String, ByVal _Plik_PDF As String, ByVal _Parametry As ArrayList) As Boolean
        Try
            Form_Status_Dodaj_Opis("Generuję wydruk: " & _Plik_PDF)
            Dim druk As MelnoRio.PrintTool = Login.CreateObject("CDN.PrintTool")
            For Each p As Object In _Parametry
                druk.AddCode(p(0) & "=" & p(1))
            Next
            druk.Execute(IIf(_Standard, "Standard:", "Uzytkownika:") & _ID_Wydruku, _Filtr, _Plik_PDF)
            Form_Status_Dodaj_Opis("Wydruk zapisany.")
            Return IO.File.Exists(_Plik_PDF)
        Catch ex As Exception
            Form_Status_Dodaj_Opis("#CBłąd: " & ex.Message)
            Return False
        End Try
    End Function

    Public Sub JK_OPT_Drukuj_Wyloguj()
        Login = Nothing
        If Application IsNot Nothing Then
            Application.UnlockApp()
            Application = Nothing
            Form_Status_Dodaj_Opis("Wylogowano z wydruków Opt!my.")
        End If
        Environment.CurrentDirectory = _katalog
    End Sub
End Module
