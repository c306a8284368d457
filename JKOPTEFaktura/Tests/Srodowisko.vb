Imports System.IO
Imports System.Reflection
Imports JK_OPT_E_Faktura

''' <summary>
''' What the tests share: the settings a run needs (written as a user saves them), a clean
''' database, print folder and mailbox before each test, Form1 started as the program starts it,
''' and a timer that answers the modal windows.
''' </summary>
<SetUpFixture>
Public Class Srodowisko
    Public Shared ReadOnly Folder_Wydrukow As String = Path.Combine(Path.GetTempPath(), "jk_testy_wydruki")
    Public Shared ReadOnly Folder_Poczty As String = If(Environment.GetEnvironmentVariable("MAIL_DIR"), "/tmp/mail")
    Public Const Klucz_Bufor As String = "Czy wysyłać dokumenty w buforze <Tak/Nie>"
    ''' <summary>Texts of the message windows closed during the test.</summary>
    Public Shared Komunikaty As New List(Of String)
    ''' <summary>A test's answer to a modal dialog other than a message.</summary>
    Public Shared Odpowiedz As Action(Of Form)
    Private Shared WithEvents Zamykacz As New Timer With {.Interval = 100}

    <OneTimeSetUp>
    Public Sub Przygotuj()
        Ustawienia()
        Zamykacz.Start()
        ' The first start creates JK_OPT_E_Faktura and fills the option list, whose defaults the
        ' options dialog writes, as on a user's first run.
        Uruchom().Dispose()
        Call New Form_Opcje("Opcje", JK_Module1.DGV_Par_Dodatkowe).Dispose()
    End Sub

    Public Shared Sub Ustawienia()
        Dim optima As String = Path.GetFullPath(Path.Combine(TestContext.CurrentContext.TestDirectory, "../../../../../stubs/Optima"))
        For Each u As String() In {
            New String() {"Serwer", "127.0.0.1," & If(Environment.GetEnvironmentVariable("TDS_PORT"), "14330")},
            New String() {"Serwer_Baza", "CDN_Firma"}, New String() {"Serwer_Uzytkownik", "sa"},
            New String() {"Serwer_Haslo", Module_JK_Funkcje.JK_Kr("sa", True, "")},
            New String() {"Nakladka_Operator", "ADMIN"}, New String() {"Nakladka_Haslo", ""}, New String() {"Sciezka_Optima", optima},
            New String() {"SMTP_Serwer", "127.0.0.1"}, New String() {"SMTP_Port", If(Environment.GetEnvironmentVariable("SMTP_PORT"), "2525")},
            New String() {"SMTP_SSL <Tak/Nie>", "Nie"}, New String() {"SMTP_Uzytkownik", ""}, New String() {"SMTP_eMail", "faktury@example.com"},
            New String() {"Ścieżka do lokalizacji zapisu wydruków", Folder_Wydrukow}, New String() {Klucz_Bufor, "Tak"},
            New String() {"Automat", "0"}, New String() {"Interwal", "3600"}}
            JK_Rejestry.Rejestr_Zapisz(u(0), u(1))
        Next
    End Sub

    ''' <summary>Before each test: settings, no document sent, empty print folder and mailbox.</summary>
    Public Shared Sub Od_Nowa()
        Ustawienia()
        Module_JK_Tabele.Tabela_WykonajPolecenie("DELETE FROM JK_OPT_E_Faktura", False)
        Module_JK_Tabele.Tabela_WykonajPolecenie("UPDATE CDN.TraNag SET TrN_TS_Export = NULL", False)
        If Directory.Exists(Folder_Wydrukow) Then Directory.Delete(Folder_Wydrukow, True)
        Directory.CreateDirectory(Folder_Wydrukow)
        For Each f As String In Directory.GetFiles(Path.Combine(Folder_Poczty, "new"))
            File.Delete(f)
        Next
        Komunikaty.Clear()
        Odpowiedz = Nothing
    End Sub

    Public Shared Function Uruchom() As Form1
        Dim f As New Form1()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Shared Function Kontrolka(Of T As Control)(ByVal f As Form, ByVal nazwa As String) As T
        Return DirectCast(f.Controls.Find(nazwa, True)(0), T)
    End Function

    ''' <summary>The document numbers a list shows.</summary>
    Public Shared Function Numery(ByVal f As Form, ByVal lista As String) As String()
        Return Kontrolka(Of DataGridView)(f, lista).Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(lista & "_Dokument").Value.ToString()).ToArray()
    End Function

    ''' <summary>A user's click on a cell of the list.</summary>
    Public Shared Sub Kliknij(ByVal f As Form, ByVal lista As String, ByVal kolumna As Integer, ByVal wiersz As Integer)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Kontrolka(Of DataGridView)(f, lista), {New DataGridViewCellEventArgs(kolumna, wiersz)})
    End Sub

    Public Shared Sub Zaznacz(ByVal f As Form, ByVal lista As String, ByVal ParamArray dokumenty As String())
        For Each n As String In dokumenty
            Kliknij(f, lista, 1, Array.IndexOf(Numery(f, lista), n))
        Next
    End Sub

    Public Shared Sub Zakres_Dat(ByVal f As Form, ByVal od As Date, ByVal do_ As Date)
        Kontrolka(Of DateTimePicker)(f, "DateTimePicker2").Value = do_
        Kontrolka(Of DateTimePicker)(f, "DateTimePicker1").Value = od
        Kontrolka(Of Button)(f, "Button1").PerformClick()
    End Sub

    ''' <summary>The mails the SMTP server holds, each as its headers and decoded parts.</summary>
    Public Shared Function Poczta() As List(Of String)
        Dim maile As New List(Of String)
        For Each plik As String In Directory.GetFiles(Path.Combine(Folder_Poczty, "new"))
            Dim m As String = File.ReadAllText(plik)
            Dim czesci As String() = m.Split(New String() {"base64" & vbLf & vbLf, "base64" & vbCrLf & vbCrLf}, StringSplitOptions.None)
            If czesci.Length > 1 Then m &= Text.Encoding.UTF8.GetString(Convert.FromBase64String(czesci(1).Split(New String() {vbLf & vbLf, vbCrLf & vbCrLf}, StringSplitOptions.None)(0)))
            maile.Add(m)
        Next
        Return maile
    End Function

    Public Shared Function Wiersze_Wyslanych() As Integer
        Return Module_JK_Tabele.Tabela_Select("COUNT(*)", "JK_OPT_E_Faktura", "", "", False).Rows(0)(0)
    End Function

    Public Shared Function Plik(ByVal nazwa As String) As String
        Return Path.Combine(Folder_Wydrukow, "2026", "12", nazwa)
    End Function

    Private Shared Sub Zamykacz_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Zamykacz.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not f.Modal Then Continue For
            If TypeOf f Is Form_Komunikat Then
                Komunikaty.Add(DirectCast(f, Form_Komunikat).Label_Tresc.Text)
                f.DialogResult = DialogResult.OK
            ElseIf Odpowiedz IsNot Nothing Then
                Odpowiedz(f)
            End If
        Next
    End Sub
End Class

''' <summary>Each test starts Form1 on fresh data and closes it after.</summary>
Public MustInherit Class Z_Form1
    Protected f As Form1

    <SetUp>
    Public Sub Przed()
        Srodowisko.Od_Nowa()
        f = Srodowisko.Uruchom()
    End Sub

    <TearDown>
    Public Sub Po()
        f.Dispose()
    End Sub
End Class
