''' <summary>
''' A settings dialog: one row per registry value, its name and its value. Values named in
''' _Kodowane are stored through JK_Kr.
''' </summary>
Public Class Form_Opcje
    Inherits Form

    Public DGV_Parametry As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Public WithEvents Button_Zapisz As New Button With {.Text = "Zapisz", .Dock = DockStyle.Bottom}
    Private _Kodowane As String()

    ''' <param name="_Parametry">String() {registry name, default value} per row.</param>
    Public Sub New(ByVal _Tytul As String, ByVal _Parametry As ArrayList, ByVal ParamArray _Kodowane As String())
        Text = _Tytul
        ClientSize = New Size(700, 320)
        StartPosition = FormStartPosition.CenterParent
        Me._Kodowane = _Kodowane
        DGV_Parametry.Columns.Add("Parametr", "Parametr")
        DGV_Parametry.Columns.Add("Wartosc", "Wartość")
        DGV_Parametry.Columns(0).ReadOnly = True
        For Each p As String() In _Parametry
            Dim w As String = Odczytaj(p(0), p(1))
            DGV_Parametry.Rows.Add(p(0), w)
        Next
        Controls.Add(DGV_Parametry)
        Controls.Add(Button_Zapisz)
    End Sub

    ''' <summary>
    ''' The stored value, or the default, which is then stored.
    ''' </summary>
    Private Function Odczytaj(ByVal _Nazwa As String, ByVal _Domyslna As String) As String
        If Not JK_Rejestry.Rejestr_Czy_jest(_Nazwa) Then Zapisz(_Nazwa, _Domyslna)
        Dim w As String = JK_Rejestry.Rejestr_Odczytaj(_Nazwa).ToString()
        Return If(Array.IndexOf(_Kodowane, _Nazwa) > -1, JK_Kr(w, False, ""), w)
    End Function

    Private Sub Zapisz(ByVal _Nazwa As String, ByVal _Wartosc As String)
        JK_Rejestry.Rejestr_Zapisz(_Nazwa, If(Array.IndexOf(_Kodowane, _Nazwa) > -1, JK_Kr(_Wartosc, True, ""), _Wartosc))
    End Sub

    Private Sub Button_Zapisz_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Zapisz.Click
        DGV_Parametry.EndEdit()
        For Each r As DataGridViewRow In DGV_Parametry.Rows
            Zapisz(r.Cells(0).Value, If(r.Cells(1).Value, "").ToString())
        Next
        DialogResult = DialogResult.OK
    End Sub
End Class
