' Tests the list's click and date rules, the print folder, the sent-documents table, failed mail
' and login, JK_Kr round trips and Tabela_Select's query building. Each test runs on a fresh Form1
' from Z_Form1 and drives it through Srodowisko's helpers. Results are read from the database, the
' print folder, the mailbox and the status window's text.
Imports System.IO
Imports JK_OPT_E_Faktura
Imports JKOPTEFaktura.Tests.Srodowisko

''' <summary>The rules the tasks rest on and their error paths.</summary>
<TestFixture>
Public Class TestyRegul
    Inherits Z_Form1

    ''' <summary>
    ''' Cell 1 of a DGV_Dok row holds the check mark that a click on column 1 toggles.
    ''' </summary>
    Private Function Zaznaczenie(ByVal wiersz As Integer) As Object
        Return Kontrolka(Of DataGridView)(f, "DGV_Dok").Rows(wiersz).Cells(1).Value
    End Function

    <Test>
    Public Sub Klikniecie_kolumny_1_przelacza_zaznaczenie_a_daty_trzymaja_od_przed_do()
        Kliknij(f, "DGV_Dok", 1, 0)
        Assert.That(CBool(Zaznaczenie(0)))
        ' A click on any other column must leave the mark as it was.
        Kliknij(f, "DGV_Dok", 2, 0)
        Assert.That(CBool(Zaznaczenie(0)))
        Kliknij(f, "DGV_Dok", 1, 0)
        Assert.That(CBool(Zaznaczenie(0)), [Is].False)

        ' Zakres_Dat sets the end before the start. A start of 12/10 after an end of 12/5 must
        ' therefore push the end to 12/10, and lowering the end to 12/1 must then pull the start
        ' down to 12/1.
        Zakres_Dat(f, #12/10/2026#, #12/5/2026#)
        Assert.That(Kontrolka(Of DateTimePicker)(f, "DateTimePicker2").Value.Date, [Is].EqualTo(#12/10/2026#))
        Kontrolka(Of DateTimePicker)(f, "DateTimePicker2").Value = #12/1/2026#
        Assert.That(Kontrolka(Of DateTimePicker)(f, "DateTimePicker1").Value.Date, [Is].EqualTo(#12/1/2026#))
    End Sub

    <Test>
    Public Sub Katalog_zapisu_rok_i_miesiac_a_przy_bledzie_sam_folder()
        Dim k As String = f.Ustal_Katalog_Zapisu(Folder_Wydrukow, "2026", "06")
        Assert.That(Directory.Exists(Path.Combine(Folder_Wydrukow, "2026", "06")))
        ' The returned path ends with a separator, so a file name can be appended directly.
        File.WriteAllText(k & "x.txt", "")
        Assert.That(File.Exists(Path.Combine(Folder_Wydrukow, "2026", "06", "x.txt")))

        Dim plik As String = Path.Combine(Folder_Wydrukow, "plik")
        File.WriteAllText(plik, "")
        ' When a file stands where the folders should go, the base is returned with "\" appended.
        Assert.That(f.Ustal_Katalog_Zapisu(plik, "2026", "06"), [Is].EqualTo(plik & "\"))
    End Sub

    <Test>
    Public Sub Tabela_wyslanych_tworzona_z_sql_txt_tylko_gdy_jej_brak()
        ' The inserted row must survive a start, which proves an existing table is kept. After
        ' DROP, the start must build the table again, empty.
        Module_JK_Tabele.Tabela_WykonajPolecenie("Insert into JK_OPT_E_Faktura (JK_OPT_E_Faktura_TrnID) Values (1)", False)
        Uruchom().Dispose()
        Assert.That(Wiersze_Wyslanych(), [Is].EqualTo(1))
        Module_JK_Tabele.Tabela_WykonajPolecenie("DROP TABLE JK_OPT_E_Faktura", False)
        Uruchom().Dispose()
        Assert.That(Wiersze_Wyslanych(), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub Nieudana_poczta_niczego_nie_zapisuje()
        ' Port 1 makes the connection fail, so nothing may be recorded as sent, no mail may arrive
        ' and the document must stay listed.
        JK_Rejestry.Rejestr_Zapisz("SMTP_Port", "1")
        Zaznacz(f, "DGV_Dok", "FA/2/2026")
        Kontrolka(Of Button)(f, "Button_Wyslij_Zaznaczone").PerformClick()
        Assert.That(Poczta(), [Is].Empty)
        Assert.That(Wiersze_Wyslanych(), [Is].EqualTo(0))
        Assert.That(Numery(f, "DGV_Dok"), Does.Contain("FA/2/2026"))
        StringAssert.Contains("Błąd wysyłki do beta@example.com", f.Form_Status.RTB_Opis.Text)
    End Sub

    <Test>
    Public Sub Bledne_haslo_operatora_nie_tworzy_pliku()
        ' A wrong operator password, encoded the way the settings keep it, must stop the run
        ' before any print file or mail appears.
        JK_Rejestry.Rejestr_Zapisz("Nakladka_Haslo", Module_JK_Funkcje.JK_Kr("zle", True, ""))
        Zaznacz(f, "DGV_Dok", "FA/1/2026")
        Kontrolka(Of Button)(f, "Button_Wyslij_Zaznaczone").PerformClick()
        Assert.That(Directory.GetFileSystemEntries(Folder_Wydrukow), [Is].Empty)
        Assert.That(Poczta(), [Is].Empty)
        StringAssert.Contains("Błędny operator lub hasło: ADMIN", f.Form_Status.RTB_Opis.Text)
    End Sub

    <Test>
    Public Sub JK_Kr_odkodowuje_to_co_zakodowal()
        ' Empty, ASCII and Polish text with a space and "#" cover the UTF-8 and Base64 paths with
        ' both the built-in key and a given key. Empty text encodes to empty Base64, which decodes
        ' back to "".
        For Each tekst As String In {"", "sa", "Hasło ąę #1"}
            Assert.That(Module_JK_Funkcje.JK_Kr(Module_JK_Funkcje.JK_Kr(tekst, True, ""), False, ""), [Is].EqualTo(tekst))
            Assert.That(Module_JK_Funkcje.JK_Kr(Module_JK_Funkcje.JK_Kr(tekst, True, "klucz"), False, "klucz"), [Is].EqualTo(tekst))
        Next
        ' Encoding must actually change the text.
        Assert.That(Module_JK_Funkcje.JK_Kr("sa", True, ""), [Is].Not.EqualTo("sa"))
    End Sub

    <Test>
    Public Sub Tabela_Select_buduje_zapytanie_z_czesci()
        Dim t As DataTable = Module_JK_Tabele.Tabela_Select("Knt_Kod", "CDN.Kontrahenci", "Knt_KntId > 1", "Knt_Kod DESC", False)
        Assert.That(t.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()), [Is].EqualTo({"GAMMA", "DELTA", "BETA"}))
        ' DISTINCT over TrN_DDfId must give three values in the test data.
        Assert.That(Module_JK_Tabele.Tabela_Select("TrN_DDfId", "CDN.TraNag", "", "", True).Rows.Count, [Is].EqualTo(3))
        ' The condition carries GROUP BY and HAVING after WHERE, with no ORDER BY added.
        Assert.That(Module_JK_Tabele.Tabela_Select("TrN_DDfId, COUNT(*)", "CDN.TraNag", "TrN_Bufor = 0 GROUP BY TrN_DDfId HAVING COUNT(*) > 1", "", False).Rows.Count, [Is].EqualTo(2))
        ' An unknown table yields an empty table, and the test expects the error naming CDN.Brak
        ' in the status window.
        Assert.That(Module_JK_Tabele.Tabela_Select("Brak", "CDN.Brak", "", "", False).Rows.Count, [Is].EqualTo(0))
        StringAssert.Contains("CDN.Brak", f.Form_Status.RTB_Opis.Text)
    End Sub
End Class
