' Runs a Windows form that picks documents from CDN.TraNag, turns each into a PDF and/or XML file
' under a year\month folder, and e-mails the files to addresses stored as a customer attribute.
' Load reads stored settings into fields: the document-definition filter, the type#id printout
' pairs, the buffer flag, the output path and the interval. It then fills two grids, unsent and
' already sent, split by whether the document id has a row in JK_OPT_E_Faktura. The three send
' handlers share one pipeline: log in to the printing module, choose a printout by correction
' type, generate the files, mail each address, log out and refresh both grids. A successful mail
' inserts a log row, which moves the document to the sent grid on the next refresh; resending
' writes nothing. Timer1 calls the send-all handler on an interval, and Timer2 counts down the
' status and, in scheduled mode, calls Timer1_Tick at a set time of day.
Imports JK_Bibliotekax_3_5.Module_JK_Funkcje
Imports JK_Bibliotekax_3_5.Module_JK_Tabele
Imports JK_Bibliotekax_3_5.Module_JK_Progres
Imports JK_Bibliotekax_3_5.JK_Rejestry
Imports JK_Bibliotekax_3_5.Form_Komunikat_Module
Imports JK_Bibliotekax_3_5.Form_Pusta
Imports System.IO

Public Class Form1
    ''' <summary>
    ''' Seconds left until the next automatic send, as shown in the status text. It is reset from
    ''' NumericUpDown1 and lowered by one on each Timer2 tick.
    ''' </summary>
    Public __czas As Long
    ''' <summary>
    ''' True only while Form1_Load assigns control values, so the CheckBox1 and NumericUpDown1
    ''' change handlers return early instead of writing those values back to the settings.
    ''' </summary>
    Private _load As Boolean = True
    ''' <summary>
    ''' Comma-separated DDf_DDfID values built in Load. It is pasted into the HAVING ... IN (...)
    ''' clause of both refresh queries, and the send loops test each row's DdfID against it.
    ''' </summary>
    Private filtr_dokumentow As String = ""
    ''' <summary>
    ''' Base output folder read from the settings in Load. Ustal_Katalog_Zapisu appends the year and
    ''' month folders to it for each document.
    ''' </summary>
    Private sciezka_wydrukow As String = ""
    ''' <summary>
    ''' Year\month folder of the document currently being processed. It is overwritten per row by
    ''' the send loops and used as the prefix of the .pdf and .xml paths.
    ''' </summary>
    Private sciezka_wydrukow2 As String = ""

    ''' <summary>
    ''' True when the setting allows documents still in the buffer to be sent. It widens the refresh
    ''' query and lets rows marked "(B)" through the send loops.
    ''' </summary>
    Private _Bufor As Boolean = False
    ''' <summary>
    ''' Sender address from the SMTP_eMail setting. It is passed both as the first and the third
    ''' address argument of every mail.
    ''' </summary>
    Private _od As String = ""
    ''' <summary>
    ''' Text appended to every mail body. It is assigned only in the send handlers while the demo
    ''' flag is set and is never cleared, so once set it stays for the life of the form.
    ''' </summary>
    Private _info_demo As String = ""
    ''' <summary>
    ''' Printout selector as {type, id}, filled by splitting a "type#id" setting. Being a field, it
    ''' keeps the last split value across rows and calls. For example, "1#74" gives {"1","74"}, so
    ''' the PDF call receives False and 74.
    ''' </summary>
    Private Typ_ID_Wydruku As String() = {"0", "1834"}

    ''' <summary>
    ''' Load runs only after the constructor has connected to the database and made sure the log
    ''' table exists. It turns settings into fields, arms the timers and fills both grids.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.TSMI_UstawieniaSMTP.Visible = True
        'Zapisz do rejestru dane o wystąpieniu programu
        JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Zapisz("Parametry2", JK_Kr(JK_Kr(Now.ToString() & 12345, True, ""), True, ""))
        ' Demo state is computed once here and re-checked by each send handler while it is still
        ' true.
        JK_Bibliotekax_3_5.Module_JK_Licencja._Czy_Wersja_Demo = JK_Bibliotekax_3_5.Module_JK_Licencja.JK_Czy_Demo()
        ' IIf evaluates both branches; only the title suffix depends on the demo flag.
        Me.Text = "JK_OPT_E_Faktura [ver." & My.Application.Info.Version.ToString() & "]" & IIf(JK_Bibliotekax_3_5.Module_JK_Licencja._Czy_Wersja_Demo = True, "  wersja demo", "")

        Me.Refresh()
        ' ToString().Trim() on the setting; an unset key would need Rejestr_Odczytaj to return a
        ' non-Nothing value for this line to work.
        _od = JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("SMTP_eMail").ToString().Trim()

        Form_Status.Button_Zamknij.Enabled = True

        ' The filter stays empty when this key is absent or its symbols match no definition. The
        ' send loops then report the missing filter for every row.
        If (JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Czy_jest("Symbole dokumentów faktur przeznaczonych do wysyłki <'EFA','EFKOR'>")) = True Then
            ' The stored value is pasted verbatim into the IN list, so it must already be a
            ' quoted, comma-separated SQL list such as 'EFA','EFKOR'.
            Dim tabela_Dokumentów As DataTable = JK_Bibliotekax_3_5.Module_JK_Tabele.Tabela_Select("DDf_DDfID", "CDN.DokDefinicje", "(DDf_Symbol in (" & JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Symbole dokumentów faktur przeznaczonych do wysyłki <'EFA','EFKOR'>").ToString() & "))", "", False)
            Dim r As DataRow
            For Each r In tabela_Dokumentów.Rows
                ' A comma is placed before every id except the first. For ids 5, 9 and 12 this
                ' gives "5,9,12".
                filtr_dokumentow &= IIf(filtr_dokumentow.Trim() <> "", ",", "") & r("DDf_DDfID")
            Next
        End If

        ' Each printout setting must have the form type#id. A value without '#' leaves
        ' Typ_ID_Wydruku with one element, and the later index (1) fails.
        Wydr_FA = JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Typ i ID wydruku faktury sprzedaży - zwykła <0#1834>").ToString()
        Wydr_FA_korekta_ilosci = JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Typ i ID wydruku faktury sprzedaży - korekta ilości <0#1834>").ToString()
        Wydr_FA_korekta_wartości = JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Typ i ID wydruku faktury sprzedaży - korekta wartości <0#1834>").ToString()
        Wydr_FA_korekta_VAT = JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Typ i ID wydruku faktury sprzedaży - korekta VAT <0#1834>").ToString()

        ' The comparison ignores case and surrounding spaces, so "tak", " Tak " and "TAK" all
        ' enable buffered sending. Any other text disables it.
        _Bufor = (JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Czy wysyłać dokumenty w buforze <Tak/Nie>").ToString().Trim().ToUpper() = "TAK")
        ' JK_LastChar is given the backslash; the code relies on the result to end with a
        ' separator before folders are appended.
        sciezka_wydrukow = JK_LastChar(JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Ścieżka do lokalizacji zapisu wydruków").ToString().Trim(), "\")

        ' On first run, 3600 is stored so that the CDec conversion below always has a value.
        If (JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Czy_jest("Interwal") = False) Then
            JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Zapisz("Interwal", 3600)
        End If
        ' Setting Value raises ValueChanged, which returns at once because _load is still True.
        NumericUpDown1.Value = CDec(JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Interwal"))
        ' Timer.Interval is in milliseconds. The default 3600 seconds becomes 3,600,000.
        Timer1.Interval = NumericUpDown1.Value * 1000
        __czas = NumericUpDown1.Value
        Timer1.Enabled = True

        ' "Automat" holds 1 or 0 as written by CheckBox1_CheckedChanged. When the key is missing,
        ' the checkbox keeps its designer state.
        If (JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Czy_jest("Automat") = True) Then
            CheckBox1.Checked = (JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Automat") = 1)
        End If
        ' From here on, control changes are persisted by their handlers. The timers are then set
        ' from the restored checkbox, overriding the unconditional enable above.
        _load = False
        Timer1.Enabled = CheckBox1.Checked
        Timer2.Enabled = CheckBox1.Checked

        __czas = NumericUpDown1.Value
        Me.TSL_Status.Visible = True
        Me.TSL_Status.Text = "Status " & IIf(CheckBox1.Checked, IIf(CheckBox2.Checked, " - Kojejny o godzinie " & Format(DateTimePicker3.Value, "HH:mm"), " - Kojejny eksport za " & (__czas) & " sekund."), " - oczekiwanie na eksport wstrzymane")
        ' PerformClick runs the refresh handlers synchronously, so both grids are filled before
        ' the balloon appears.
        Button_Odswiez_Dok.PerformClick()
        Button_Odswiez_Wyslane.PerformClick()
        NotifyIcon1.ShowBalloonTip(1500, Me.Text, Me.TSL_Status.Text, ToolTipIcon.Info)
    End Sub
    ''' <summary>
    ''' Status window and progress dialog are created with the form. The send handlers show and hide
    ''' JK_Progres around each batch.
    ''' </summary>
    Public Form_Status As New JK_Bibliotekax_3_5.Form_Status
    Public JK_Progres As New JK_Bibliotekax_3_5.JK_Progres

    Public StopkaEmail As String = ""
    ''' <summary>
    ''' Printout settings as read in Load, one per TrN_Korekta value 0 to 3. Each is a raw "type#id"
    ''' string split at send time.
    ''' </summary>
    Public Wydr_FA As String = ""
    Public Wydr_FA_korekta_ilosci As String = ""
    Public Wydr_FA_korekta_wartości As String = ""
    Public Wydr_FA_korekta_VAT As String = ""
    ''' <summary>
    ''' Order matters here: the settings list is registered before connecting, the connection is
    ''' checked before the table script runs, and the error-routing flags are set last.
    ''' </summary>
    Public Sub New()
        ' Wywołanie wymagane przez projektanta.
        InitializeComponent()
        ' Key/default pairs registered in a list shared with the library. Each key must match,
        ' character for character, the strings later passed to Rejestr_Odczytaj in Load and in the
        ' refresh queries, or the lookup misses.
        JK_Bibliotekax_3_5.JK_Module1.DGV_Par_Dodatkowe = New ArrayList()
        JK_Bibliotekax_3_5.JK_Module1.DGV_Par_Dodatkowe.Add(New String() {"Kod atrybutu określającego czy wysyłać E-Fakturę", "E-FAKTURA"})
        JK_Bibliotekax_3_5.JK_Module1.DGV_Par_Dodatkowe.Add(New String() {"Kod atrybutu określającego czy wysyłać E-Fakturę XML", "E-FAKTURA XML"})
        JK_Bibliotekax_3_5.JK_Module1.DGV_Par_Dodatkowe.Add(New String() {"Wartość atrybutu określającego czy wysyłać E-Fakturę", "ZGODA"})
        JK_Bibliotekax_3_5.JK_Module1.DGV_Par_Dodatkowe.Add(New String() {"Kod atrybutu zwierającego adresy e-mail", "E_FAKTURA"})

        JK_Bibliotekax_3_5.JK_Module1.DGV_Par_Dodatkowe.Add(New String() {"Czy wysyłać dokumenty w buforze <Tak/Nie>", "Tak"})
        JK_Bibliotekax_3_5.JK_Module1.DGV_Par_Dodatkowe.Add(New String() {"Symbole dokumentów faktur przeznaczonych do wysyłki <'EFA','EFKOR'>", "'EFA','EFKOR'"})
        JK_Bibliotekax_3_5.JK_Module1.DGV_Par_Dodatkowe.Add(New String() {"Ścieżka do lokalizacji zapisu wydruków", "c:\"})

        JK_Bibliotekax_3_5.JK_Module1.DGV_Par_Dodatkowe.Add(New String() {"Typ i ID wydruku faktury sprzedaży - zwykła <0#1834>", "1#74"})
        JK_Bibliotekax_3_5.JK_Module1.DGV_Par_Dodatkowe.Add(New String() {"Typ i ID wydruku faktury sprzedaży - korekta ilości <0#1834>", "0#1834"})
        JK_Bibliotekax_3_5.JK_Module1.DGV_Par_Dodatkowe.Add(New String() {"Typ i ID wydruku faktury sprzedaży - korekta wartości <0#1834>", "0#1834"})
        JK_Bibliotekax_3_5.JK_Module1.DGV_Par_Dodatkowe.Add(New String() {"Typ i ID wydruku faktury sprzedaży - korekta VAT <0#1834>", "0#1834"})

        JK_Bibliotekax_3_5.Module_JK_Licencja._Wymus_Pobranie_Licencji = True
        JK_Bibliotekax_3_5.Module_JK_Tabele._Sprawdzac_Wersje = False
        JK_Bibliotekax_3_5.Module_JK_Tabele.Ustal_Connection(Me, True)
        ' Tag, as left after Ustal_Connection, decides whether to continue. End stops the process
        ' before Load can run, so no grid or timer is ever set up without a connection.
        If (Me.Tag = False) Then
            End
        End If
        ' The table script and the mail footer are both read from files next to the executable, so
        ' both files must ship with it.
        sprawdz_tabele()
        wczytaj_stopkeEmail()

        ' From here on, errors in table helpers go to the log and the status rather than to a
        ' message window, so unattended timer runs are not blocked by dialogs.
        JK_Bibliotekax_3_5.Module_JK_Tabele._Tabela_Bledy_Do_Logu = True
        JK_Bibliotekax_3_5.Module_JK_Tabele._Tabela_Bledy_Do_Statusu = True
        JK_Bibliotekax_3_5.Module_JK_Tabele._Tabela_Bledy_Do_Komunikat = False
    End Sub
    ''' <summary>
    ''' Reads the whole footer file into StopkaEmail. A missing file makes the StreamReader
    ''' constructor throw, which aborts the constructor.
    ''' </summary>
    Private Sub wczytaj_stopkeEmail()
        ' Create instance of StreamReader.
        Dim reader As New StreamReader(JK_LastChar(My.Application.Info.DirectoryPath, "\") & "StopkaEmail.txt")
        StopkaEmail = reader.ReadToEnd()
        reader.Close()
    End Sub

    ''' <summary>
    ''' Runs the script in sql.txt only when dbo.JK_OPT_E_Faktura does not exist, by wrapping it in
    ''' IF NOT EXISTS ... begin ... end.
    ''' </summary>
    Private Sub sprawdz_tabele()
        Dim reader As New StreamReader(JK_LastChar(My.Application.Info.DirectoryPath, "\") & "sql.txt")
        Dim sql As String = reader.ReadToEnd()
        reader.Close()
        Dim cmd As String = ""
        ' The script becomes the body of a single BEGIN...END block. It therefore cannot contain
        ' GO separators, and every statement must be valid inside that block.
        cmd &= "IF not EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[JK_OPT_E_Faktura]') AND type in (N'U'))" & vbNewLine
        cmd &= "begin" & vbNewLine
        cmd &= sql & vbNewLine
        cmd &= "end" & vbNewLine
        ' The False argument is passed through unchanged; errors are routed by whatever flags
        ' Tabela_WykonajPolecenie uses at this point, which are set only after this call.
        Tabela_WykonajPolecenie(cmd, False)
    End Sub


    ''' <summary>
    ''' Switches automatic sending on or off, persists the choice as 1/0 and restarts the countdown.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If (_load = True) Then Return
        ' And binds looser than =, so this reads Checked And (CheckBox2.Checked = False). Timer1
        ' runs only in interval mode, because scheduled mode is driven by Timer2.
        Timer1.Enabled = CheckBox1.Checked And CheckBox2.Checked = False
        Timer2.Enabled = CheckBox1.Checked
        JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Zapisz("Automat", IIf(CheckBox1.Checked = True, 1, 0))
        __czas = NumericUpDown1.Value
        Me.TSL_Status.Visible = True
        Me.TSL_Status.Text = "Status " & IIf(CheckBox1.Checked, IIf(CheckBox2.Checked, " - Kojejny o godzinie " & Format(DateTimePicker3.Value, "HH:mm"), " - Kojejny eksport za " & (__czas) & " sekund."), " - oczekiwanie na eksport wstrzymane")
        NotifyIcon1.ShowBalloonTip(1500, Me.Text, Me.TSL_Status.Text, ToolTipIcon.Info)

    End Sub

    ''' <summary>
    ''' Changes to the interval take effect on the running Timer1 and are saved for the next start.
    ''' The countdown restarts from the new value.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        If (_load = True) Then Return
        Timer1.Interval = NumericUpDown1.Value * 1000
        __czas = NumericUpDown1.Value
        JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Zapisz("Interwal", NumericUpDown1.Value)
    End Sub
    ''' <summary>
    ''' Builds base\year\month\ and creates the folders if needed. For base c:\ and a document dated
    ''' in March, it returns c:\&lt;year&gt;\03\.
    ''' </summary>
    Public Function Ustal_Katalog_Zapisu(ByVal _sciezka_wydrukow As String, ByVal _Rok As String, ByVal _Miesiac As String) As String
        ' This is a local that shadows the field of the same name; the field is set only by the
        ' caller.
        Dim sciezka_wydrukow2 As String = JK_LastChar(_sciezka_wydrukow, "\")
        ' Any failure to create a folder is swallowed, and the base folder alone is returned, so
        ' files then land directly in the base path.
        Try
            If (Directory.Exists(JK_LastChar(_sciezka_wydrukow, "\") & _Rok) = False) Then
                Directory.CreateDirectory(JK_LastChar(_sciezka_wydrukow, "\") & _Rok)
            End If
            If (Directory.Exists(JK_LastChar(_sciezka_wydrukow, "\") & _Rok & "\" & _Miesiac) = False) Then
                Directory.CreateDirectory(JK_LastChar(_sciezka_wydrukow, "\") & _Rok & "\" & _Miesiac)
            End If
            sciezka_wydrukow2 = JK_LastChar(JK_LastChar(_sciezka_wydrukow, "\") & _Rok & "\" & _Miesiac, "\")

        Catch e As Exception

        End Try

        Return sciezka_wydrukow2
    End Function

    ''' <summary>
    ''' Sends only the rows ticked in the unsent grid. It is the one handler that passes full
    ''' printout parameters for a plain invoice and skips rows of unknown correction type.
    ''' </summary>
    Private Sub Button_Wyslij_Zaznaczone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Wyslij_Zaznaczone.Click
        If (JK_Bibliotekax_3_5.Module_JK_Licencja._Czy_Wersja_Demo = True) Then
            JK_Bibliotekax_3_5.Module_JK_Licencja._Czy_Wersja_Demo = JK_Bibliotekax_3_5.Module_JK_Licencja.JK_Czy_Demo()
            _info_demo = vbNewLine & vbNewLine & vbNewLine & vbNewLine & Me.Text & vbNewLine & vbNewLine &
                         "Autor: Producent Przykładowy" & vbNewLine &
                         "www: http://producent.example  e-mail: mailto:aplikacje@producent.example"
        End If

        ' The progress window is shown and the form disabled before any work starts. Both are
        ' undone after the batch even when the printing login fails.
        JK_Bibliotekax_3_5.module_jk_progres.JK_Progres_Pokaz_Center_Form(Me, JK_Progres)
        Me.Enabled = False

        Dim czy_wyslac_faktura As Boolean = False
        Dim czy_wyslac_faktura_xml As Boolean = False

        ' A Nothing result means the printing-module login failed. The whole batch is then skipped
        ' and only the grids are refreshed.
        If (Not IsNothing(JK_Wydruk_Opt.JK_DrukujOPT_Module.JK_OPT_Drukuj_Zaloguj())) Then

            For Each dr As DataGridViewRow In DGV_Dok.Rows

                ' The check column is unbound, so ticks are lost whenever the grid is refreshed.
                If (dr.Cells("DGV_Dok_Check").Value = True) Then
                    ' The Bufor cell holds "(B)" for buffered documents and "" otherwise. Buffered
                    ' rows pass only when _Bufor is True.
                    If (_Bufor = True Or dr.Cells("DGV_Dok_Bufor").Value = "") Then
                        ' The address cell may list several addresses separated by '#'. An empty
                        ' cell skips the row without any message.
                        Dim lista_email As String = dr.Cells("DGV_Dok_email").Value

                        If (lista_email.Trim() <> "") Then
                            ' The document date picks the folder. "yyyy" and "MM" give a
                            ' four-digit year and a two-digit month, such as 03.
                            sciezka_wydrukow2 = Ustal_Katalog_Zapisu(sciezka_wydrukow, Format(CDate(dr.Cells("DGV_Dok_Data").Value.ToString().Trim()), "yyyy"), Format(CDate(dr.Cells("DGV_Dok_Data").Value.ToString().Trim()), "MM"))
                            NotifyIcon1.ShowBalloonTip(1500, Me.Text, "Generuję wydruk dokumentu: " & sciezka_wydrukow2 & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim().Replace("/", "_") & ".pdf", ToolTipIcon.Info)

                            ' An empty filter means no document definition matched the configured
                            ' symbols, and every selected row is reported instead of sent.
                            If (filtr_dokumentow.Length > 0) Then
                                Dim DdfID As String = dr.Cells("DGV_Dok_DdfID").Value.ToString().Trim()
                                Dim pos As Integer = -1
                                Try
                                    ' IndexOf compares whole strings, so DdfID "5" matches "5" in
                                    ' "5,9,12" but not "15".
                                    pos = Array.IndexOf(filtr_dokumentow.Split(","), DdfID)
                                Catch ex As Exception
                                    JK_Komunikat(_Tlo.Komunikat, _Ikona.Information, "Uwaga", "Typ dokumentu DdfID (" & DdfID & ") nie istnieje w fitrze dokumentów!", "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
                                End Try

                                If (pos > -1) Then
                                    Dim _typ_rozpoznany As Boolean = False
                                    ' Parameter list handed to the PDF printout. Each entry pairs
                                    ' a parameter name with a value.
                                    Dim Param_wydruku As New ArrayList
                                    ' TrN_Korekta selects the printout: 0 is a plain invoice, and
                                    ' 1, 2 and 3 are the three correction kinds.
                                    Dim _Typ As String = dr.Cells("DGV_Dok_TrN_Korekta").Value.ToString().Trim()
                                    ' TrN_Korekta 0 to 3 selects the print setting. Only this loop
                                    ' guards with _typ_rozpoznany, so here an unknown value skips the row
                                    ' entirely.
                                    If (_Typ = "0") Then
                                        'faktura zwykła - normalna faktura
                                        Typ_ID_Wydruku = Wydr_FA.Trim().Split("#")
                                        ' Fixed parameter values for the plain-invoice printout.
                                        ' Only IDENTYFIKATOR changes per row; it carries the
                                        ' document id.
                                        Param_wydruku.Add(New String() {"CDN_APLIKACJA", "JK_OPT_E_Faktura"})
                                        Param_wydruku.Add(New Object() {"CDN_DATANAWYDRUKU", CDate("2017-06-01 00:00:00")})
                                        Param_wydruku.Add(New String() {"CDN_FMIASTO2", "00-000 Miasto"})
                                        Param_wydruku.Add(New String() {"CDN_FNIPNR", "000-00-00-000"})
                                        Param_wydruku.Add(New String() {"CDN_FNIPBEZKRESEK", "0000000000"})
                                        Param_wydruku.Add(New String() {"CDN_FULICA2", "Przykładowa 1"})
                                        Param_wydruku.Add(New String() {"CDN_FIRMA4", "Firma Przykładowa Sp. z o.o."})
                                        Param_wydruku.Add(New String() {"CDN_FIRMA5", ""})
                                        Param_wydruku.Add(New String() {"CDN_FIRMA6", ""})
                                        Param_wydruku.Add(New String() {"CDN_NRKOPII", "0"})
                                        Param_wydruku.Add(New String() {"CDN_OPERATOR", "Administrator"})
                                        Param_wydruku.Add(New String() {"CDN_TYTULFAKTURYKRAJOWEJ", "Faktura VAT"})
                                        Param_wydruku.Add(New Object() {"DRUKUJ ZAPŁACONO GOTÓWKĄ", False})
                                        Param_wydruku.Add(New Object() {"IDENTYFIKATOR", dr.Cells("DGV_Dok_ID").Value})
                                        _typ_rozpoznany = True
                                    ElseIf (_Typ = "1") Then
                                        'Korekta ilości
                                        Typ_ID_Wydruku = Wydr_FA_korekta_ilosci.Trim().Split("#")
                                        ' Correction printouts receive two ids: IDENTYFIKATOR_FA
                                        ' from TrN_ZwrId and IDENTYFIKATOR for the correction
                                        ' itself.
                                        Param_wydruku.Add(New String() {"IDENTYFIKATOR_FA", dr.Cells("DGV_Dok_TrN_ZwrId").Value.ToString().Trim()})
                                        Param_wydruku.Add(New String() {"IDENTYFIKATOR", dr.Cells("DGV_Dok_ID").Value.ToString().Trim()})
                                        _typ_rozpoznany = True
                                    ElseIf (_Typ = "2") Then
                                        'Korekta wartości
                                        Typ_ID_Wydruku = Wydr_FA_korekta_wartości.Trim().Split("#")
                                        Param_wydruku.Add(New String() {"IDENTYFIKATOR_FA", dr.Cells("DGV_Dok_TrN_ZwrId").Value.ToString().Trim()})
                                        Param_wydruku.Add(New String() {"IDENTYFIKATOR", dr.Cells("DGV_Dok_ID").Value.ToString().Trim()})
                                        _typ_rozpoznany = True
                                    ElseIf (_Typ = "3") Then
                                        'Korekta VAT
                                        Typ_ID_Wydruku = Wydr_FA_korekta_VAT.Trim().Split("#")
                                        Param_wydruku.Add(New String() {"IDENTYFIKATOR_FA", dr.Cells("DGV_Dok_TrN_ZwrId").Value.ToString().Trim()})
                                        Param_wydruku.Add(New String() {"IDENTYFIKATOR", dr.Cells("DGV_Dok_ID").Value.ToString().Trim()})
                                        _typ_rozpoznany = True
                                    Else
                                        JK_Komunikat(_Tlo.Komunikat, _Ikona.Information, "Uwaga", "Błędny Typ wydruku (pozycja w KNF " & pos & " z " & filtr_dokumentow & ")!", "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
                                    End If
                                    If (_typ_rozpoznany = True) Then
                                        ' Both flags are reset per row, so a file made for the
                                        ' previous document is never attached to this one.
                                        czy_wyslac_faktura = False
                                        ' The typ column is "PDF", "XML" or "PDF/XML", so InStr
                                        ' selects PDF for the first and third values. The result
                                        ' of the call means a file is ready to attach.
                                        If (InStr(dr.Cells("DGV_Dok_Typ").Value, "PDF") > 0) Then
                                            ' Typ_ID_Wydruku(0) = "0" becomes the Boolean first
                                            ' argument, and the id is converted with CInt. The
                                            ' record is chosen by a TrN_TrNID filter, and the file
                                            ' is named after the document number with '/' replaced
                                            ' by '_', so FA/12/2 becomes FA_12_2.pdf.
                                            czy_wyslac_faktura = JK_Wydruk_Opt.JK_DrukujOPT_Module.JK_OPT_Drukuj_Do_PDF(Typ_ID_Wydruku(0) = "0", CInt(Typ_ID_Wydruku(1)), "TrN_TrNID = " & dr.Cells("DGV_Dok_ID").Value.ToString().Trim(), sciezka_wydrukow2 & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim().Replace("/", "_") & ".pdf", Param_wydruku)
                                        End If

                                        czy_wyslac_faktura_xml = False
                                        If (InStr(dr.Cells("DGV_Dok_Typ").Value, "XML") > 0) Then
                                            ' The XML goes to the same folder and base name as the
                                            ' PDF, with an .xml extension.
                                            czy_wyslac_faktura_xml = GenerujDokumenty.Generuj_XML(dr.Cells("DGV_Dok_ID").Value.ToString().Trim(), sciezka_wydrukow2 & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim().Replace("/", "_") & ".xml")
                                        End If

                                        ' Splitting "a@x#b@y#" gives three parts. The empty last
                                        ' part is skipped by the check below.
                                        For Each email As String In lista_email.Split("#")
                                            JK_Progres.ProgressBar1.Refresh()

                                            If (email.Trim() <> "") Then
                                                ' When neither file was produced, no address is
                                                ' mailed and no log row is written, but the
                                                ' TS_Export update below still runs.
                                                If (czy_wyslac_faktura Or czy_wyslac_faktura_xml) = True Then

                                                    ' DoEvents lets the progress window and balloons
                                                    ' repaint. Form input is blocked meanwhile because
                                                    ' the form is disabled.
                                                    Application.DoEvents()
                                                    ' A fresh attachment list is built for each address,
                                                    ' holding only the files that were actually
                                                    ' produced.
                                                    Dim _Attachments As New ArrayList
                                                    If (czy_wyslac_faktura = True) Then _Attachments.Add(sciezka_wydrukow2 & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim().Replace("/", "_") & ".pdf")
                                                    If (czy_wyslac_faktura_xml = True) Then _Attachments.Add(sciezka_wydrukow2 & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim().Replace("/", "_") & ".xml")

                                                    NotifyIcon1.ShowBalloonTip(1500, Me.Text, "Wysyłam pocztę do: " & email & vbNewLine & "z dokumentem: " & sciezka_wydrukow2 & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim().Replace("/", "_") & ".pdf", ToolTipIcon.Info)
                                                    ' The subject is "E-Faktura " plus the document
                                                    ' number. The body is the footer with the number and
                                                    ' the yyyy-MM-dd date substituted, followed by the
                                                    ' demo text.
                                                    If (JK_Bibliotekax_3_5.Module_JK_Poczta.JK_Wyslij_PoczteSMTP(_od, email, _od, "E-Faktura " & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim(), StopkaEmail.Replace("@@NumerFaktury@@", dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim()).Replace("@@DataDokumentu@@", Format(CDate(dr.Cells("DGV_Dok_Data").Value.ToString().Trim()), "yyyy-MM-dd")) & _info_demo, False, False, _Attachments) = True) Then
                                                        ' One log row is inserted per successful address, so
                                                        ' a document mailed to two addresses gets two rows.
                                                        ' The refresh queries test only EXISTS.
                                                        JK_Bibliotekax_3_5.Module_JK_Tabele.Tabela_WykonajPolecenie("Insert into  JK_OPT_E_Faktura ( JK_OPT_E_Faktura_TrnID) Values (" & dr.Cells("DGV_Dok_Id").Value.ToString().Trim() & ")", False)
                                                    End If
                                                End If
                                            End If
                                        Next
                                        ' The export time is stamped once per recognized document
                                        ' after all its addresses are tried, whatever their
                                        ' outcome.
                                        JK_Bibliotekax_3_5.Module_JK_Tabele.Tabela_WykonajPolecenie("Update cdn.TraNag set TrN_TS_Export = getdate() where TrN_TrNID = (" & dr.Cells("DGV_Dok_Id").Value.ToString().Trim() & ")", False)
                                    End If
                                Else
                                    JK_Komunikat(_Tlo.Komunikat, _Ikona.Information, "Uwaga", "Typ dokumentu (" & DdfID & ") nie istnieje w fitrze dokumentów!", "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
                                End If
                            Else
                                JK_Komunikat(_Tlo.Komunikat, _Ikona.Information, "Uwaga", "Brak pozycji fitra dokumentów!", "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
                            End If
                        End If

                    End If
                End If
            Next
            ' The printing session is closed after the batch. The XML side is closed only when its
            ' own flag shows a session.
            JK_Wydruk_Opt.JK_DrukujOPT_Module.JK_OPT_Drukuj_Wyloguj()

            If (GenerujDokumenty._ZalogowanyOPT) Then GenerujDokumenty.Wylogowanie()
        End If
        JK_Bibliotekax_3_5.module_jk_progres.JK_Progres_Ukryj(JK_Progres)
        Me.Enabled = True

        ' Refreshing moves documents that now have a log row from the unsent grid to the sent
        ' grid.
        Button_Odswiez_Dok.PerformClick()
        Button_Odswiez_Wyslane.PerformClick()
    End Sub
    ''' <summary>
    ''' Sends every row of the unsent grid without looking at the check column. Timer1_Tick calls it
    ''' for automatic runs.
    ''' </summary>
    Private Sub Button_Wyslij_ALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Wyslij_ALL.Click
        If (JK_Bibliotekax_3_5.Module_JK_Licencja._Czy_Wersja_Demo = True) Then
            JK_Bibliotekax_3_5.Module_JK_Licencja._Czy_Wersja_Demo = JK_Bibliotekax_3_5.Module_JK_Licencja.JK_Czy_Demo()
            _info_demo = vbNewLine & vbNewLine & vbNewLine & vbNewLine & Me.Text & vbNewLine & vbNewLine &
                         "Autor: Producent Przykładowy" & vbNewLine &
                         "www: http://producent.example  e-mail: mailto:aplikacje@producent.example"
        End If

        ' The grid is reloaded first so the batch works on the current set of unsent documents
        ' rather than on what was last displayed.
        Button_Odswiez_Dok.PerformClick()
        JK_Bibliotekax_3_5.module_jk_progres.JK_Progres_Pokaz_Center_Form(Me, JK_Progres)
        Me.Enabled = False
        Dim czy_wyslac_faktura As Boolean = False
        Dim czy_wyslac_faktura_xml As Boolean = False

        If (Not IsNothing(JK_Wydruk_Opt.JK_DrukujOPT_Module.JK_OPT_Drukuj_Zaloguj())) Then

            For Each dr As DataGridViewRow In DGV_Dok.Rows
                ' Same buffer rule as in the selected-rows handler: "(B)" rows pass only when
                ' _Bufor is True.
                If (_Bufor = True Or dr.Cells("DGV_Dok_Bufor").Value = "") Then
                    Dim lista_email As String = dr.Cells("DGV_Dok_email").Value

                    If (lista_email.Trim() <> "") Then
                        sciezka_wydrukow2 = Ustal_Katalog_Zapisu(sciezka_wydrukow, Format(CDate(dr.Cells("DGV_Dok_Data").Value.ToString().Trim()), "yyyy"), Format(CDate(dr.Cells("DGV_Dok_Data").Value.ToString().Trim()), "MM"))
                        NotifyIcon1.ShowBalloonTip(1500, Me.Text, "Generuję wydruk dokumentu: " & sciezka_wydrukow2 & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim().Replace("/", "_") & ".pdf", ToolTipIcon.Info)

                        If (filtr_dokumentow.Length > 0) Then
                            Dim DdfID As String = dr.Cells("DGV_Dok_DdfID").Value.ToString().Trim()
                            Dim pos As Integer = -1
                            Try
                                pos = Array.IndexOf(filtr_dokumentow.Split(","), DdfID)
                            Catch ex As Exception
                                JK_Komunikat(_Tlo.Komunikat, _Ikona.Information, "Uwaga", "Typ dokumentu DdfID (" & DdfID & ") nie istnieje w fitrze dokumentów!", "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
                            End Try

                            If (pos > -1) Then
                                Dim Param_wydruku As New ArrayList
                                Dim _Typ As String = dr.Cells("DGV_Dok_TrN_Korekta").Value.ToString().Trim()
                                ' Type 0 adds no printout parameters here, so the plain-invoice
                                ' printout receives an empty list.
                                If (_Typ = "0") Then
                                    'faktura zwykła

                                    Typ_ID_Wydruku = Wydr_FA.Trim().Split("#")
                                ElseIf (_Typ = "1") Then
                                    'Korekta ilości
                                    Typ_ID_Wydruku = Wydr_FA_korekta_ilosci.Trim().Split("#")
                                    Param_wydruku.Add(New String() {"IDENTYFIKATOR_FA", dr.Cells("DGV_Dok_TrN_ZwrId").Value.ToString().Trim()})
                                    Param_wydruku.Add(New String() {"IDENTYFIKATOR", dr.Cells("DGV_Dok_ID").Value.ToString().Trim()})
                                ElseIf (_Typ = "2") Then
                                    'Korekta wartości
                                    Typ_ID_Wydruku = Wydr_FA_korekta_wartości.Trim().Split("#")
                                    Param_wydruku.Add(New String() {"IDENTYFIKATOR_FA", dr.Cells("DGV_Dok_TrN_ZwrId").Value.ToString().Trim()})
                                    Param_wydruku.Add(New String() {"IDENTYFIKATOR", dr.Cells("DGV_Dok_ID").Value.ToString().Trim()})
                                ElseIf (_Typ = "3") Then
                                    'Korekta VAT
                                    Typ_ID_Wydruku = Wydr_FA_korekta_VAT.Trim().Split("#")
                                    Param_wydruku.Add(New String() {"IDENTYFIKATOR_FA", dr.Cells("DGV_Dok_TrN_ZwrId").Value.ToString().Trim()})
                                    Param_wydruku.Add(New String() {"IDENTYFIKATOR", dr.Cells("DGV_Dok_ID").Value.ToString().Trim()})
                                Else
                                    JK_Komunikat(_Tlo.Komunikat, _Ikona.Information, "Uwaga", "Błędny Typ wydruku (pozycja w KNF " & pos & " z " & filtr_dokumentow & ")!", "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
                                End If

                                ' There is no recognized-type guard in this loop. After the
                                ' message for an unknown type, the files are still produced with
                                ' whatever Typ_ID_Wydruku last held.
                                czy_wyslac_faktura = False
                                If (InStr(dr.Cells("DGV_Dok_Typ").Value, "PDF") > 0) Then
                                    czy_wyslac_faktura = JK_Wydruk_Opt.JK_DrukujOPT_Module.JK_OPT_Drukuj_Do_PDF(Typ_ID_Wydruku(0) = "0", CInt(Typ_ID_Wydruku(1)), "TrN_TrNID = " & dr.Cells("DGV_Dok_ID").Value.ToString().Trim(), sciezka_wydrukow2 & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim().Replace("/", "_") & ".pdf", Param_wydruku)
                                End If
                                czy_wyslac_faktura_xml = False
                                If (InStr(dr.Cells("DGV_Dok_Typ").Value, "XML") > 0) Then
                                    czy_wyslac_faktura_xml = GenerujDokumenty.Generuj_XML(dr.Cells("DGV_Dok_ID").Value.ToString().Trim(), sciezka_wydrukow2 & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim().Replace("/", "_") & ".xml")
                                End If
                                ' Addresses are tried in order. Each success inserts its own log
                                ' row, exactly as in the selected-rows handler.
                                For Each email As String In lista_email.Split("#")
                                    JK_Progres.ProgressBar1.Refresh()
                                    If (email.Trim() <> "") Then
                                        If (czy_wyslac_faktura Or czy_wyslac_faktura_xml) = True Then

                                            Application.DoEvents()
                                            Dim _Attachments As New ArrayList
                                            If (czy_wyslac_faktura = True) Then _Attachments.Add(sciezka_wydrukow2 & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim().Replace("/", "_") & ".pdf")
                                            If (czy_wyslac_faktura_xml = True) Then _Attachments.Add(sciezka_wydrukow2 & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim().Replace("/", "_") & ".xml")

                                            NotifyIcon1.ShowBalloonTip(1500, Me.Text, "Wysyłam pocztę do: " & email & vbNewLine & "z dokumentem: " & sciezka_wydrukow2 & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim().Replace("/", "_") & ".pdf", ToolTipIcon.Info)
                                            If (JK_Bibliotekax_3_5.Module_JK_Poczta.JK_Wyslij_PoczteSMTP(_od, email, _od, "E-Faktura " & dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim(), StopkaEmail.Replace("@@NumerFaktury@@", dr.Cells("DGV_Dok_Dokument").Value.ToString().Trim()).Replace("@@DataDokumentu@@", Format(CDate(dr.Cells("DGV_Dok_Data").Value.ToString().Trim()), "yyyy-MM-dd")) & _info_demo, False, False, _Attachments) = True) Then
                                                JK_Bibliotekax_3_5.Module_JK_Tabele.Tabela_WykonajPolecenie("Insert into  JK_OPT_E_Faktura ( JK_OPT_E_Faktura_TrnID) Values (" & dr.Cells("DGV_Dok_Id").Value.ToString().Trim() & ")", False)
                                            End If
                                        End If
                                    End If
                                Next
                                ' The export time is stamped for every document whose definition
                                ' is in the filter, even when no file or mail succeeded.
                                JK_Bibliotekax_3_5.Module_JK_Tabele.Tabela_WykonajPolecenie("Update cdn.TraNag set TrN_TS_Export = getdate() where TrN_TrNID = (" & dr.Cells("DGV_Dok_Id").Value.ToString().Trim() & ")", False)
                            Else
                                JK_Komunikat(_Tlo.Komunikat, _Ikona.Information, "Uwaga", "Typ dokumentu (" & DdfID & ") nie istnieje w fitrze dokumentów!", "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
                            End If
                        Else
                            JK_Komunikat(_Tlo.Komunikat, _Ikona.Information, "Uwaga", "Brak pozycji fitra dokumentów!", "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
                        End If
                    End If
                End If
            Next

            JK_Wydruk_Opt.JK_DrukujOPT_Module.JK_OPT_Drukuj_Wyloguj()

            If (GenerujDokumenty._ZalogowanyOPT) Then GenerujDokumenty.Wylogowanie()
        End If

        JK_Bibliotekax_3_5.module_jk_progres.JK_Progres_Ukryj(JK_Progres)
        Me.Enabled = True

        Button_Odswiez_Dok.PerformClick()
        Button_Odswiez_Wyslane.PerformClick()
    End Sub
    ''' <summary>
    ''' Resends the ticked rows of the sent grid. Files already on disk are reused, and nothing is
    ''' logged or stamped, so the document stays in the sent grid.
    ''' </summary>
    Private Sub Button_Wyslij_Ponownie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Wyslij_Ponownie.Click

        If (JK_Bibliotekax_3_5.Module_JK_Licencja._Czy_Wersja_Demo = True) Then
            JK_Bibliotekax_3_5.Module_JK_Licencja._Czy_Wersja_Demo = JK_Bibliotekax_3_5.Module_JK_Licencja.JK_Czy_Demo()
            _info_demo = vbNewLine & vbNewLine & vbNewLine & vbNewLine & Me.Text & vbNewLine & vbNewLine &
                         "Autor: Producent Przykładowy" & vbNewLine &
                         "www: http://producent.example  e-mail: mailto:aplikacje@producent.example"
        End If

        JK_Bibliotekax_3_5.module_jk_progres.JK_Progres_Pokaz_Center_Form(Me, JK_Progres)
        Me.Enabled = False
        Dim czy_wyslac_faktura As Boolean = False
        Dim czy_wyslac_faktura_xml As Boolean = False

        If (Not IsNothing(JK_Wydruk_Opt.JK_DrukujOPT_Module.JK_OPT_Drukuj_Zaloguj())) Then

            ' Rows come from the date-limited sent grid, so only documents inside the picker range
            ' can be resent.
            For Each dr As DataGridViewRow In DGV_Wyslane.Rows

                If (dr.Cells("DGV_Wyslane_Check").Value = True) Then
                    If (_Bufor = True Or dr.Cells("DGV_Wyslane_Bufor").Value = "") Then
                        Dim lista_email As String = dr.Cells("DGV_Wyslane_email").Value

                        If (lista_email.Trim() <> "") Then
                            sciezka_wydrukow2 = Ustal_Katalog_Zapisu(sciezka_wydrukow, Format(CDate(dr.Cells("DGV_Wyslane_Data").Value.ToString().Trim()), "yyyy"), Format(CDate(dr.Cells("DGV_Wyslane_Data").Value.ToString().Trim()), "MM"))
                            NotifyIcon1.ShowBalloonTip(1500, Me.Text, "Generuję wydruk dokumentu: " & sciezka_wydrukow2 & dr.Cells("DGV_Wyslane_Dokument").Value.ToString().Trim().Replace("/", "_") & ".pdf", ToolTipIcon.Info)

                            If (filtr_dokumentow.Length > 0) Then
                                Dim DdfID As String = dr.Cells("DGV_Wyslane_DdfID").Value.ToString().Trim()
                                Dim pos As Integer = -1
                                Try
                                    pos = Array.IndexOf(filtr_dokumentow.Split(","), DdfID)
                                Catch ex As Exception
                                    JK_Komunikat(_Tlo.Komunikat, _Ikona.Information, "Uwaga", "Typ dokumentu DdfID (" & DdfID & ") nie istnieje w fitrze dokumentów!", "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
                                End Try

                                If (pos > -1) Then
                                    Dim Param_wydruku As New ArrayList
                                    Dim _Typ As String = dr.Cells("DGV_Wyslane_TrN_Korekta").Value.ToString().Trim()
                                    ' As in the send-all handler, type 0 adds no parameters and
                                    ' unknown types keep the previous Typ_ID_Wydruku.
                                    If (_Typ = "0") Then
                                        'faktura zwykła
                                        Typ_ID_Wydruku = Wydr_FA.Trim().Split("#")
                                    ElseIf (_Typ = "1") Then
                                        'Korekta ilości
                                        Typ_ID_Wydruku = Wydr_FA_korekta_ilosci.Trim().Split("#")
                                        Param_wydruku.Add(New String() {"IDENTYFIKATOR_FA", dr.Cells("DGV_Wyslane_TrN_ZwrId").Value.ToString().Trim()})
                                        Param_wydruku.Add(New String() {"IDENTYFIKATOR", dr.Cells("DGV_Wyslane_ID").Value.ToString().Trim()})
                                    ElseIf (_Typ = "2") Then
                                        'Korekta wartości
                                        Typ_ID_Wydruku = Wydr_FA_korekta_wartości.Trim().Split("#")
                                        Param_wydruku.Add(New String() {"IDENTYFIKATOR_FA", dr.Cells("DGV_Wyslane_TrN_ZwrId").Value.ToString().Trim()})
                                        Param_wydruku.Add(New String() {"IDENTYFIKATOR", dr.Cells("DGV_Wyslane_ID").Value.ToString().Trim()})
                                    ElseIf (_Typ = "3") Then
                                        'Korekta VAT
                                        Typ_ID_Wydruku = Wydr_FA_korekta_VAT.Trim().Split("#")
                                        Param_wydruku.Add(New String() {"IDENTYFIKATOR_FA", dr.Cells("DGV_Wyslane_TrN_ZwrId").Value.ToString().Trim()})
                                        Param_wydruku.Add(New String() {"IDENTYFIKATOR", dr.Cells("DGV_Wyslane_ID").Value.ToString().Trim()})
                                    Else
                                        JK_Komunikat(_Tlo.Komunikat, _Ikona.Information, "Uwaga", "Błędny Typ wydruku (pozycja w KNF " & pos & " z " & filtr_dokumentow & ")!", "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
                                    End If

                                    czy_wyslac_faktura = False
                                    ' An existing PDF is attached as-is without checking the typ
                                    ' column. A new one is printed only when the file is missing
                                    ' and the typ includes PDF.
                                    If (System.IO.File.Exists(sciezka_wydrukow2 & dr.Cells("DGV_Wyslane_Dokument").Value.ToString().Trim().Replace("/", "_") & ".pdf") = False) Then
                                        If (InStr(dr.Cells("DGV_Wyslane_Typ").Value, "PDF") > 0) Then
                                            czy_wyslac_faktura = JK_Wydruk_Opt.JK_DrukujOPT_Module.JK_OPT_Drukuj_Do_PDF(Typ_ID_Wydruku(0) = "0", CInt(Typ_ID_Wydruku(1)), "TrN_TrNID = " & dr.Cells("DGV_Wyslane_ID").Value.ToString().Trim(), sciezka_wydrukow2 & dr.Cells("DGV_Wyslane_Dokument").Value.ToString().Trim().Replace("/", "_") & ".pdf", Param_wydruku)
                                        End If
                                    Else
                                        czy_wyslac_faktura = True
                                    End If
                                    czy_wyslac_faktura_xml = False
                                    ' The same reuse rule applies to the XML file. A file left
                                    ' from an earlier run is attached even when the customer's typ
                                    ' is now PDF only.
                                    If (System.IO.File.Exists(sciezka_wydrukow2 & dr.Cells("DGV_Wyslane_Dokument").Value.ToString().Trim().Replace("/", "_") & ".xml") = False) Then
                                        If (InStr(dr.Cells("DGV_Wyslane_Typ").Value, "XML") > 0) Then
                                            czy_wyslac_faktura_xml = GenerujDokumenty.Generuj_XML(dr.Cells("DGV_Wyslane_ID").Value.ToString().Trim(), sciezka_wydrukow2 & dr.Cells("DGV_Wyslane_Dokument").Value.ToString().Trim().Replace("/", "_") & ".xml")
                                        End If
                                    Else
                                        czy_wyslac_faktura_xml = True
                                    End If

                                    For Each email As String In lista_email.Split("#")
                                        JK_Progres.ProgressBar1.Refresh()
                                        If (email.Trim() <> "") Then
                                            If (czy_wyslac_faktura Or czy_wyslac_faktura_xml) = True Then

                                                Application.DoEvents()
                                                Dim _Attachments As New ArrayList
                                                If (czy_wyslac_faktura = True) Then _Attachments.Add(sciezka_wydrukow2 & dr.Cells("DGV_Wyslane_Dokument").Value.ToString().Trim().Replace("/", "_") & ".pdf")
                                                If (czy_wyslac_faktura_xml = True) Then _Attachments.Add(sciezka_wydrukow2 & dr.Cells("DGV_Wyslane_Dokument").Value.ToString().Trim().Replace("/", "_") & ".xml")

                                                NotifyIcon1.ShowBalloonTip(1500, Me.Text, "Wysyłam pocztę do: " & email & vbNewLine & "z dokumentem: " & sciezka_wydrukow2 & dr.Cells("DGV_Wyslane_Dokument").Value.ToString().Trim().Replace("/", "_") & ".pdf", ToolTipIcon.Info)
                                                ' The send result is ignored, and no log row or
                                                ' export stamp is written for a resend.
                                                JK_Bibliotekax_3_5.Module_JK_Poczta.JK_Wyslij_PoczteSMTP(_od, email, _od, "E-Faktura " & dr.Cells("DGV_Wyslane_Dokument").Value.ToString().Trim(), StopkaEmail.Replace("@@NumerFaktury@@", dr.Cells("DGV_Wyslane_Dokument").Value.ToString().Trim()).Replace("@@DataDokumentu@@", Format(CDate(dr.Cells("DGV_Wyslane_Data").Value.ToString().Trim()), "yyyy-MM-dd")) & _info_demo, False, False, _Attachments)
                                            End If
                                        End If
                                    Next
                                Else
                                    JK_Komunikat(_Tlo.Komunikat, _Ikona.Information, "Uwaga", "Typ dokumentu (" & DdfID & ") nie istnieje w fitrze dokumentów!", "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
                                End If
                            Else
                                JK_Komunikat(_Tlo.Komunikat, _Ikona.Information, "Uwaga", "Brak pozycji fitra dokumentów!", "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
                            End If
                        End If
                    End If
                End If
            Next
            JK_Wydruk_Opt.JK_DrukujOPT_Module.JK_OPT_Drukuj_Wyloguj()

            If (GenerujDokumenty._ZalogowanyOPT) Then GenerujDokumenty.Wylogowanie()
        End If

        JK_Bibliotekax_3_5.module_jk_progres.JK_Progres_Ukryj(JK_Progres)
        Me.Enabled = True

        Button_Odswiez_Dok.PerformClick()
        Button_Odswiez_Wyslane.PerformClick()

    End Sub

    ''' <summary>
    ''' Loads documents not yet logged in JK_OPT_E_Faktura whose customer carries the send flag and
    ''' an e-mail attribute and whose definition is in the filter.
    ''' </summary>
    Private Sub Button_Odswiez_Dok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Odswiez_Dok.Click

        ' typ is derived by adding 1 for each flag row whose code is the PDF attribute and 10 for
        ' any other flag row. PDF only gives 1, XML only gives 10, and both give 11, which falls
        ' into ELSE as 'PDF/XML'. Any other sum, such as 2 when the email attribute joins twice,
        ' also becomes 'PDF/XML'.
        Dim _rec As String = "TrN_ZwrId, CDN.TraNag.TrN_Korekta, CDN.TraNag.TrN_DDfId, CDN.TraNag.TrN_TrNID, CDN.TraNag.TrN_NumerPelny, MIN((CASE WHEN Trn_Bufor = 1 THEN '(B)' ELSE '' END)) AS Trn_Bufor, " & _
                    " CDN.TraNag.TrN_DataDok, " & _
                    "CASE SUM(CONVERT(int, (CASE WHEN defatrybuty_1.dea_kod = '" & JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Kod atrybutu określającego czy wysyłać E-Fakturę").ToString().Trim().Replace("'", "''") & "' THEN 1 ELSE 10 END))) " & _
                    " WHEN 1 THEN 'PDF' WHEN 10 THEN 'XML' ELSE 'PDF/XML' END AS typ, " & _
                    "KntAtrybuty_2.KnA_WartoscTxt AS email,Knt_Kod"
        ' KntAtrybuty_1 with DefAtrybuty_1 holds the flag attributes, and KntAtrybuty_2 with
        ' DefAtrybuty_2 holds the e-mail attribute. The outer join is narrowed back by the WHERE
        ' condition on DefAtrybuty_2.DeA_Kod, so customers without an e-mail attribute drop out.
        Dim _from As String = "CDN.KntAtrybuty AS KntAtrybuty_2 INNER JOIN CDN.DefAtrybuty AS DefAtrybuty_2 ON KntAtrybuty_2.KnA_DeAId = DefAtrybuty_2.DeA_DeAId RIGHT OUTER JOIN" & _
                              " CDN.Kontrahenci INNER JOIN CDN.KntAtrybuty AS KntAtrybuty_1 ON CDN.Kontrahenci.Knt_PodmiotTyp = KntAtrybuty_1.KnA_PodmiotTyp AND " & _
                              " CDN.Kontrahenci.Knt_KntId = KntAtrybuty_1.KnA_PodmiotId INNER JOIN" & _
                              " CDN.DefAtrybuty AS DefAtrybuty_1 ON KntAtrybuty_1.KnA_DeAId = DefAtrybuty_1.DeA_DeAId INNER JOIN CDN.TraNag ON" & _
                              " CDN.Kontrahenci.Knt_PodmiotTyp = CDN.TraNag.TrN_PodmiotTyp AND CDN.Kontrahenci.Knt_KntId = CDN.TraNag.TrN_PodID ON " & _
                              " KntAtrybuty_2.KnA_PodmiotTyp = CDN.Kontrahenci.Knt_PodmiotTyp AND KntAtrybuty_2.KnA_PodmiotId = CDN.Kontrahenci.Knt_KntId"
        ' Setting values are embedded with single quotes doubled. The flag value is compared as an
        ' N'' literal, so non-ASCII values match.
        Dim _where As String = IIf(_Bufor = True, "", "(Trn_Bufor = 0) and ") &
                                     "(KntAtrybuty_1.KnA_WartoscTxt = N'" & JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Wartość atrybutu określającego czy wysyłać E-Fakturę").ToString().Trim().Replace("'", "''") & "')" &
                                     " AND (CDN.TraNag.TrN_TypDokumentu = 302)" &
                                     " AND (DefAtrybuty_1.DeA_Kod = '" & JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Kod atrybutu określającego czy wysyłać E-Fakturę").ToString().Trim().Replace("'", "''") & "' OR DefAtrybuty_1.DeA_Kod = '" & JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Kod atrybutu określającego czy wysyłać E-Fakturę XML").ToString().Trim().Replace("'", "''") & "')" &
                                     " AND (DefAtrybuty_2.DeA_Kod = '" & JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Kod atrybutu zwierającego adresy e-mail").ToString().Trim().Replace("'", "''") & "') " &
                                     "AND (NOT EXISTS (SELECT JK_OPT_E_Faktura_TrnID FROM JK_OPT_E_Faktura WHERE (JK_OPT_E_Faktura_TrnID = trn_trnid))) " & _
                                     "GROUP BY TrN_ZwrId, CDN.TraNag.TrN_Korekta, CDN.TraNag.TrN_DDfId, CDN.TraNag.TrN_TrNID, CDN.TraNag.TrN_NumerPelny, CDN.TraNag.TrN_DataDok, KntAtrybuty_2.KnA_WartoscTxt, CDN.Kontrahenci.Knt_Kod " & _
                                     "HAVING (CDN.TraNag.TrN_DDfId IN (" & filtr_dokumentow & ")) "

        ' The where text already carries GROUP BY and HAVING, so Tabela_Select must place it
        ' directly after WHERE, and this order clause after it.
        Dim _order As String = "CDN.TraNag.TrN_NumerPelny"
        Dim tabela_Dokumentów As DataTable = JK_Bibliotekax_3_5.Module_JK_Tabele.Tabela_Select(_rec, _from, _where, _order, False)
        ' With AutoGenerateColumns off, only the columns defined on the grid show, fed from the
        ' field names and aliases selected above.
        DGV_Dok.AutoGenerateColumns = False
        DGV_Dok.DataSource = tabela_Dokumentów
        DGV_Dok.Refresh()

    End Sub

    ''' <summary>
    ''' Same query as the unsent grid but with EXISTS on the log table, limited to the
    ''' DateTimePicker1 to DateTimePicker2 range.
    ''' </summary>
    Private Sub Button_Odswiez_Wyslane_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Odswiez_Wyslane.Click
        Dim _rec As String = "TrN_ZwrId, CDN.TraNag.TrN_Korekta, CDN.TraNag.TrN_DDfId, CDN.TraNag.TrN_TrNID, CDN.TraNag.TrN_NumerPelny, MIN((CASE WHEN Trn_Bufor = 1 THEN '(B)' ELSE '' END)) AS Trn_Bufor, " & _
              " CDN.TraNag.TrN_DataDok, " & _
              "CASE SUM(CONVERT(int, (CASE WHEN defatrybuty_1.dea_kod = '" & JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Kod atrybutu określającego czy wysyłać E-Fakturę").ToString().Trim().Replace("'", "''") & "' THEN 1 ELSE 10 END))) " & _
              " WHEN 1 THEN 'PDF' WHEN 10 THEN 'XML' ELSE 'PDF/XML' END AS typ, " & _
              "KntAtrybuty_2.KnA_WartoscTxt AS email,Knt_Kod"
        Dim _from As String = "CDN.KntAtrybuty AS KntAtrybuty_2 INNER JOIN CDN.DefAtrybuty AS DefAtrybuty_2 ON KntAtrybuty_2.KnA_DeAId = DefAtrybuty_2.DeA_DeAId RIGHT OUTER JOIN" & _
                              " CDN.Kontrahenci INNER JOIN CDN.KntAtrybuty AS KntAtrybuty_1 ON CDN.Kontrahenci.Knt_PodmiotTyp = KntAtrybuty_1.KnA_PodmiotTyp AND " & _
                              " CDN.Kontrahenci.Knt_KntId = KntAtrybuty_1.KnA_PodmiotId INNER JOIN" & _
                              " CDN.DefAtrybuty AS DefAtrybuty_1 ON KntAtrybuty_1.KnA_DeAId = DefAtrybuty_1.DeA_DeAId INNER JOIN CDN.TraNag ON" & _
                              " CDN.Kontrahenci.Knt_PodmiotTyp = CDN.TraNag.TrN_PodmiotTyp AND CDN.Kontrahenci.Knt_KntId = CDN.TraNag.TrN_PodID ON " & _
                              " KntAtrybuty_2.KnA_PodmiotTyp = CDN.Kontrahenci.Knt_PodmiotTyp AND KntAtrybuty_2.KnA_PodmiotId = CDN.Kontrahenci.Knt_KntId"
        Dim _where0 As String = "(KntAtrybuty_1.KnA_WartoscTxt = N'" & JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Wartość atrybutu określającego czy wysyłać E-Fakturę").ToString().Trim().Replace("'", "''") & "')" &
                                     " AND (CDN.TraNag.TrN_TypDokumentu = 302)" &
                                     " AND (DefAtrybuty_1.DeA_Kod = '" & JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Kod atrybutu określającego czy wysyłać E-Fakturę").ToString().Trim().Replace("'", "''") & "' OR DefAtrybuty_1.DeA_Kod = '" & JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Kod atrybutu określającego czy wysyłać E-Fakturę XML").ToString().Trim().Replace("'", "''") & "')" &
                                     " AND (DefAtrybuty_2.DeA_Kod = '" & JK_Bibliotekax_3_5.JK_Rejestry.Rejestr_Odczytaj("Kod atrybutu zwierającego adresy e-mail").ToString().Trim().Replace("'", "''") & "') " &
                                     "AND (  EXISTS (SELECT JK_OPT_E_Faktura_TrnID FROM JK_OPT_E_Faktura WHERE (JK_OPT_E_Faktura_TrnID = trn_trnid))) " & _
                                     "GROUP BY TrN_ZwrId, CDN.TraNag.TrN_Korekta, CDN.TraNag.TrN_DDfId, CDN.TraNag.TrN_TrNID, CDN.TraNag.TrN_NumerPelny, CDN.TraNag.TrN_DataDok, KntAtrybuty_2.KnA_WartoscTxt, CDN.Kontrahenci.Knt_Kod " & _
                                     "HAVING (CDN.TraNag.TrN_DDfId IN (" & filtr_dokumentow & ")) "

        ' This text is appended after HAVING, so it extends the HAVING condition. That works
        ' because TrN_DataDok is in GROUP BY. Dates are compared as yyyy-MM-dd strings, so both
        ' ends include the whole day regardless of time.
        Dim _where1 As String = " and (format(Trn_DataDok,'yyyy-MM-dd') >= '" & Format(DateTimePicker1.Value, "yyyy-MM-dd") & "' and format(Trn_DataDok,'yyyy-MM-dd') <= '" & Format(DateTimePicker2.Value, "yyyy-MM-dd") & "')"

        Dim _where As String = _where0 & _where1


        Dim _order As String = "Trn_NumerPelny"

        Dim tabela_Dokumentów As DataTable = JK_Bibliotekax_3_5.Module_JK_Tabele.Tabela_Select(_rec, _from, _where, _order, False)
        DGV_Wyslane.AutoGenerateColumns = False
        DGV_Wyslane.DataSource = tabela_Dokumentów
        DGV_Wyslane.Refresh()
    End Sub

    ''' <summary>
    ''' Toggles the tick in column index 1 on a click. The send handlers read the tick by the name
    ''' DGV_Dok_Check, so that column must stay at index 1.
    ''' </summary>
    Private Sub DGV_Dok_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Dok.CellClick
        If (e.ColumnIndex = 1 AndAlso e.RowIndex >= 0) Then DGV_Dok.Rows(e.RowIndex).Cells(1).Value = Not DGV_Dok.Rows(e.RowIndex).Cells(1).Value
    End Sub
    ''' <summary>
    ''' Same toggle for the sent grid. It must stay in step with the DGV_Wyslane_Check column read
    ''' by the resend handler.
    ''' </summary>
    Private Sub DGV_Wyslane_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Wyslane.CellClick
        If (e.ColumnIndex = 1 AndAlso e.RowIndex >= 0) Then DGV_Wyslane.Rows(e.RowIndex).Cells(1).Value = Not DGV_Wyslane.Rows(e.RowIndex).Cells(1).Value
    End Sub


    ''' <summary>
    ''' The status shows the remaining seconds, and the countdown is then lowered. In scheduled
    ''' mode, a send starts only when a tick falls within the exact second HH:mm:00 of
    ''' DateTimePicker3.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Me.TSL_Status.Visible = True
        Me.TSL_Status.Text = "Status " & IIf(CheckBox1.Checked, IIf(CheckBox2.Checked, " - Kojejny o godzinie " & Format(DateTimePicker3.Value, "HH:mm"), " - Kojejny eksport za " & (__czas) & " sekund."), " - oczekiwanie na eksport wstrzymane")
        __czas -= 1
        If (CheckBox2.Checked = True) Then
            ' For DateTimePicker3 at 14:30, the send fires when Now formats to "14:30:00". Seconds
            ' and date on the picker are ignored.
            If (Format(Now(), "HH:mm:ss") = Format(DateTimePicker3.Value, "HH:mm:00")) Then Timer1_Tick(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Runs one automatic send. Both timers are stopped first, so a tick delivered through DoEvents
    ''' during the batch cannot start a second overlapping send.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Refresh()
        TS_Lewy.Refresh()
        Timer1.Enabled = False
        Timer2.Enabled = False

        ' Sends nothing when automatic mode is off; the timers are then left stopped by the lines
        ' below.
        If (CheckBox1.Checked = True) Then Button_Wyslij_ALL_Click(sender, e)

        ' Disabling and re-enabling Timer1 restarts its full interval from the end of the batch,
        ' not from its start.
        Timer1.Enabled = CheckBox1.Checked And CheckBox2.Checked = False
        Timer2.Enabled = CheckBox1.Checked
        If (CheckBox1.Checked = True) Then __czas = NumericUpDown1.Value

        TSL_Status.Visible = True
        TSL_Status.Text = "Status " & IIf(CheckBox1.Checked, IIf(CheckBox2.Checked, " - Kojejny o godzinie " & Format(DateTimePicker3.Value, "HH:mm"), " - Kojejny eksport za " & (__czas) & " sekund."), " - oczekiwanie na eksport wstrzymane")
    End Sub

    ''' <summary>
    ''' Keeps the range ordered by pushing the end date forward. The change event this raises on
    ''' DateTimePicker2 finds equal values and stops.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        If (DateTimePicker1.Value > DateTimePicker2.Value) Then
            DateTimePicker2.Value = DateTimePicker1.Value
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the start-date rule: an end date moved before the start pulls the start back with
    ''' it.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        If (DateTimePicker1.Value > DateTimePicker2.Value) Then
            DateTimePicker1.Value = DateTimePicker2.Value
        End If
    End Sub

    ''' <summary>
    ''' Re-runs the sent-grid query, picking up the current date range.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Button_Odswiez_Wyslane.PerformClick()
    End Sub

    ''' <summary>
    ''' Toggles between scheduled and interval mode. When unchecked, Timer1 starts even if automatic
    ''' mode is off; its tick then sends nothing and leaves Timer1 disabled.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If (CheckBox2.Checked = True) Then
            Timer1.Enabled = False
        Else
            Timer1.Enabled = True
        End If
        Me.TSL_Status.Text = "Status " & IIf(CheckBox1.Checked, IIf(CheckBox2.Checked, " - Kojejny o godzinie " & Format(DateTimePicker3.Value, "HH:mm"), " - Kojejny eksport za " & (__czas) & " sekund."), " - oczekiwanie na eksport wstrzymane")
    End Sub
End Class
