' Tests that drive the e-invoice form through its controls and then check the listed document
' numbers, the mails returned by Poczta, the print files, the JK_OPT_E_Faktura rows, the
' TrN_TS_Export stamps and the registry values. The tests seed state by inserting JK_OPT_E_Faktura
' rows, and one test disposes the form and starts it again with Uruchom.
Imports System.IO
Imports JK_OPT_E_Faktura
Imports JKOPTEFaktura.Tests.Srodowisko

''' <summary>One test per task of Form1, run through its controls as a user runs it.</summary>
<TestFixture>
Public Class TestyZadan
    Inherits Z_Form1

    <Test>
    Public Sub Start_pokazuje_wersje_demo_i_dokumenty_do_wyslania()
        StringAssert.EndsWith("  wersja demo", f.Text)
        ' Before anything is sent, all six documents are waiting, in this order, and the sent list
        ' is empty.
        Assert.That(Numery(f, "DGV_Dok"), [Is].EqualTo({"FA/1/2026", "FA/2/2026", "FA/3/2026", "FAKI/1/2026", "FAKV/1/2026", "FAKW/1/2026"}))
        Assert.That(Numery(f, "DGV_Wyslane"), [Is].Empty)
    End Sub

    <Test>
    Public Sub Lista_wyslanych_za_zakres_dat()
        ' A JK_OPT_E_Faktura row with a TrnID is enough to list that document as sent.
        Module_JK_Tabele.Tabela_WykonajPolecenie("Insert into JK_OPT_E_Faktura (JK_OPT_E_Faktura_TrnID) Values (6)", False)
        Module_JK_Tabele.Tabela_WykonajPolecenie("Insert into JK_OPT_E_Faktura (JK_OPT_E_Faktura_TrnID) Values (2)", False)
        Zakres_Dat(f, #12/1/2026#, #12/2/2026#)
        Assert.That(Numery(f, "DGV_Wyslane"), [Is].EqualTo({"FA/2/2026"}))
        ' Widening the range to November also shows FAKV/1/2026, whose print lands in the 2026\11
        ' folder in Wyslanie_wszystkich.
        Zakres_Dat(f, #11/1/2026#, #12/31/2026#)
        Assert.That(Numery(f, "DGV_Wyslane"), [Is].EqualTo({"FA/2/2026", "FAKV/1/2026"}))
    End Sub

    <Test>
    Public Sub Wyslanie_zaznaczonych()
        Zaznacz(f, "DGV_Dok", "FA/1/2026", "FA/2/2026", "FAKI/1/2026")
        Kontrolka(Of Button)(f, "Button_Wyslij_Zaznaczone").PerformClick()

        Dim maile As List(Of String) = Poczta()
        ' ALFA's list "alfa@example.com#ksiegowosc@alfa.example.com#" gives two mails a document.
        Assert.That(maile.Count, [Is].EqualTo(5))
        ' Mails are matched by subject, so the two recipients of FA/1/2026 can be told apart by
        ' their To lines.
        Dim fa1 As String() = maile.Where(Function(m) m.Contains("Subject: E-Faktura FA/1/2026")).ToArray()
        Assert.That(fa1.Count(Function(m) m.Contains("To: alfa@example.com")), [Is].EqualTo(1))
        Assert.That(fa1.Count(Function(m) m.Contains("To: ksiegowosc@alfa.example.com")), [Is].EqualTo(1))
        StringAssert.Contains("filename=FA_1_2026.pdf", fa1(0))
        StringAssert.Contains("FA/1/2026 z dnia 2026-12-01", fa1(0))
        StringAssert.Contains(f.Text & vbCrLf & vbCrLf & "Autor:", fa1(0))
        ' BETA receives the XML rather than the PDF.
        StringAssert.Contains("filename=FA_2_2026.xml", maile.Single(Function(m) m.Contains("To: beta@example.com")))
        ' The print follows TrN_Korekta: the normal invoice uses user print 74 (1#74), the quantity
        ' correction the standard print 1834, with the invoice it corrects.
        StringAssert.Contains("Wydruk: Uzytkownika:74", File.ReadAllText(Plik("FA_1_2026.pdf")))
        StringAssert.Contains("IDENTYFIKATOR_FA=1", File.ReadAllText(Plik("FAKI_1_2026.pdf")))
        StringAssert.Contains("Wydruk: Standard:1834", File.ReadAllText(Plik("FAKI_1_2026.pdf")))
        ' The row count matches the five mails, not the three documents.
        Assert.That(Wiersze_Wyslanych(), [Is].EqualTo(5))
        ' Only documents 1, 2 and 4 get an export stamp, which is also why they leave the waiting
        ' list at the next check.
        Assert.That(Module_JK_Tabele.Tabela_Select("TrN_TrNID", "CDN.TraNag", "TrN_TS_Export IS NOT NULL", "TrN_TrNID", False).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))), [Is].EqualTo({1, 2, 4}))
        Assert.That(Numery(f, "DGV_Dok"), [Is].EqualTo({"FA/3/2026", "FAKV/1/2026", "FAKW/1/2026"}))
    End Sub

    <Test>
    Public Sub Wyslanie_wszystkich()
        Kontrolka(Of Button)(f, "Button_Wyslij_ALL").PerformClick()
        ' Sending all six documents gives eight mails.
        Assert.That(Poczta().Count, [Is].EqualTo(8))
        Assert.That(Numery(f, "DGV_Dok"), [Is].Empty)
        Assert.That(File.Exists(Plik("FA_3_2026.pdf")) And File.Exists(Plik("FA_3_2026.xml")) And File.Exists(Path.Combine(Folder_Wydrukow, "2026", "11", "FAKV_1_2026.pdf")))
    End Sub

    <Test>
    Public Sub Wysylanie_automatyczne_co_interwal()
        Kontrolka(Of NumericUpDown)(f, "NumericUpDown1").Value = 1
        Kontrolka(Of CheckBox)(f, "CheckBox1").Checked = True
        ' The expected status text keeps the form's own spelling, so correcting it would also
        ' require changing this assertion.
        StringAssert.Contains("Kojejny eksport za 1 sekund", f.TSL_Status.Text)
        ' The 20-second deadline ends the wait if the interval export never empties the list.
        ' Application.DoEvents lets the form handle pending messages that the loop would otherwise
        ' block.
        Dim koniec As Date = Now.AddSeconds(20)
        While Numery(f, "DGV_Dok").Length > 0 And Now < koniec
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.That(Wiersze_Wyslanych(), [Is].EqualTo(8))
        ' Unchecking the box stores Automat as 0, while Interwal keeps the value 1 set above.
        Kontrolka(Of CheckBox)(f, "CheckBox1").Checked = False
        Assert.That(JK_Rejestry.Rejestr_Odczytaj("Interwal").ToString(), [Is].EqualTo("1"))
        Assert.That(JK_Rejestry.Rejestr_Odczytaj("Automat").ToString(), [Is].EqualTo("0"))
    End Sub

    <Test>
    Public Sub Wyslanie_ponowne_zaznaczonych()
        Module_JK_Tabele.Tabela_WykonajPolecenie("Insert into JK_OPT_E_Faktura (JK_OPT_E_Faktura_TrnID) Values (2)", False)
        Zakres_Dat(f, #12/1/2026#, #12/31/2026#)
        Zaznacz(f, "DGV_Wyslane", "FA/2/2026")
        Kontrolka(Of Button)(f, "Button_Wyslij_Ponownie").PerformClick()
        StringAssert.Contains("filename=FA_2_2026.xml", Poczta().Single())
        ' The resend adds no row, so the count stays at the one row inserted above.
        Assert.That(Wiersze_Wyslanych(), [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub Ustawienia_zapisane_w_opcjach_i_odczytane_przy_starcie()
        Kontrolka(Of CheckBox)(f, "CheckBox1").Checked = True
        Kontrolka(Of NumericUpDown)(f, "NumericUpDown1").Value = 600
        ' Odpowiedz is set before the options button is clicked, so the dialog is answered when it
        ' opens. It sets the Klucz_Bufor parameter to "Nie" and saves.
        Odpowiedz = Sub(okno)
                        Dim opcje As Form_Opcje = okno
                        opcje.DGV_Parametry.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells(0).Value = Klucz_Bufor).Cells(1).Value = "Nie"
                        opcje.Button_Zapisz.PerformClick()
                    End Sub
        f._Form_Opcje.PerformClick()
        ' The form is disposed and started again so that the assertions below read the stored
        ' settings rather than the live controls.
        f.Dispose()

        f = Uruchom()
        Assert.That(Kontrolka(Of CheckBox)(f, "CheckBox1").Checked)
        Assert.That(Kontrolka(Of NumericUpDown)(f, "NumericUpDown1").Value, [Is].EqualTo(600))
        ' The buffered FA/3 is no longer listed.
        Assert.That(Numery(f, "DGV_Dok"), [Is].EqualTo({"FA/1/2026", "FA/2/2026", "FAKI/1/2026", "FAKV/1/2026", "FAKW/1/2026"}))
    End Sub
End Class
