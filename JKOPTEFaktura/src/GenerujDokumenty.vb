' Signs in once to the MelnoRio application with an operator, password and database read from the
' registry, keeps the login and session in module fields, and uses them to export a document to an
' XML file. Generuj_XML calls LogowanieAutomatyczne first, which returns at once while
' _ZalogowanyOPT is True, so repeated exports share one session. Wylogowanie releases the
' application lock and restores the working folders captured when the module was first used. Login
' and export failures are reported to the status form and set GenerujDokumenty_BLAD.
Imports JK_Bibliotekax_3_5.Module_Form_Status

Module GenerujDokumenty
    ''' <summary>
    ''' Set to True by any failed login or export; nothing in this module sets it back to False.
    ''' </summary>
    Public GenerujDokumenty_BLAD As Boolean = False
    Public _Kody_Uslug As String = ""
    Public _Faktura_ATR_NIP As String = ""

    Private Application As MelnoRio.Application = Nothing
    Private Login As MelnoRio.ILogin
    Private Sesja As MelnoRio.AdoSession

    ''' <summary>
    ''' Both folders are captured when the module initializes, before login switches them, so
    ''' Wylogowanie can put them back.
    ''' </summary>
    Private _katalog1 As String = Environment.CurrentDirectory
    Private _katalog2 As String = My.Computer.FileSystem.CurrentDirectory
    Public _ZalogowanyOPT As Boolean = False

    Public Function LogowanieAutomatyczne() As Boolean
        If _ZalogowanyOPT = True Then
            Return True
        End If

        LogowanieAutomatyczne = False

        Try
            Form_Status_Dodaj_Opis("Logowanie do Opt!my...")

            Application = New MelnoRio.ApplicationClass
            ' The working folder is switched to the registry path before LockApp and Login run,
            ' and both the Environment and My.Computer views are kept in step.
            Environment.CurrentDirectory = JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj_Sciezka_Optima
            My.Computer.FileSystem.CurrentDirectory = Environment.CurrentDirectory

            Application.LockApp(513, 5000)
            ' The database name is the registry value with every "CDN_" removed, so "CDN_Firma"
            ' becomes "Firma".
            Login = Application.Login(JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Nakladka_Operator"), JK_Bibliotekax_3_5.Module_JK_Funkcje.JK_Kr(JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Nakladka_Haslo"), False, ""), Replace(JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Serwer_Baza"), "CDN_", ""))

            Form_Status_Dodaj_Opis("Logowanie do Opt!my poprawne.")
            Form_Status_Dodaj_Opis("Otwieram sesję...")

            Sesja = Login.CreateSession
            Form_Status_Dodaj_Opis("Otworzyłem sesję.")

            LogowanieAutomatyczne = True
            _ZalogowanyOPT = True
        Catch ex As Exception
            GenerujDokumenty_BLAD = True
            ' The inner exception's message is shown when one is present, otherwise the outer one.
            If IsNothing(ex.InnerException) = False Then
                Form_Status_Dodaj_Opis("#CBłąd: " & ex.InnerException.Message)
            Else
                Form_Status_Dodaj_Opis("#CBłąd: " & ex.Message)
            End If
            ' The lock is released and the working folder restored, so a retry starts clean.
            Wylogowanie()
        End Try

    End Function

    Public Sub Wylogowanie()
        Try
            Form_Status_Dodaj_Opis("Wylogowanie z Opt!my...")
            Login = Nothing

            ' The empty Catch below swallows any error here, which skips the remaining steps,
            ' including the folder restore and the reset of _ZalogowanyOPT.
            Application.UnlockApp()
            Application = Nothing

            Form_Status_Dodaj_Opis("Wylogowano z Opt!my.")

            Environment.CurrentDirectory = _katalog1
            My.Computer.FileSystem.CurrentDirectory = _katalog2
            _ZalogowanyOPT = False
        Catch ex As Exception

        End Try
    End Sub

    Public Function Generuj_XML(ByVal _TrN_TrNID As Integer, ByVal _sciezka As String) As Boolean
        Generuj_XML = False

        If LogowanieAutomatyczne() = True Then
            Try
                Form_Status_Dodaj_Opis("Generuję plik XML: " & _sciezka)

                Dim xml As OP_DBIMPLib.DokumentHaMagXml
                ' The export object is created through the session's login and then given that
                ' same login, so it works inside the open session.
                Dim login_sesji As Object = Sesja.Login
                xml = login_sesji.CreateObject("DBImp.DokumentHaMagXml")
                xml.Login = login_sesji
                ' _TrN_TrNID selects the document to write to _sciezka; Generuj_XML returns True
                ' only if this call does not throw.
                xml.ZapiszXml(_TrN_TrNID, _sciezka, "")
                Generuj_XML = True

                Form_Status_Dodaj_Opis("Plik XML zapisany.")
            Catch ex As Exception
                GenerujDokumenty_BLAD = True
                If IsNothing(ex.InnerException) = False Then
                    Form_Status_Dodaj_Opis("#CBłąd: " & ex.InnerException.Message)
                Else
                    Form_Status_Dodaj_Opis("#CBłąd: " & ex.Message)
                End If
            End Try
        End If
    End Function

End Module
