''' <summary>
''' The status window: one line per step of a run, error lines in red.
''' </summary>
Public Class Form_Status
    Inherits Form

    Public WithEvents Button_Zamknij As New Button With {.Text = "Zamknij", .Dock = DockStyle.Bottom}
    Public RTB_Opis As New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True}

    Public Sub New()
        Text = "Status"
        ClientSize = New Size(600, 300)
        StartPosition = FormStartPosition.CenterScreen
        Controls.Add(RTB_Opis)
        Controls.Add(Button_Zamknij)
        ' The newest status window is the one the status lines go to.
        Module_Form_Status.Form_Status_Aktualny = Me
    End Sub

    Private Sub Button_Zamknij_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Zamknij.Click
        Hide()
    End Sub

    Private Sub Form_Status_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub
End Class

Public Module Module_Form_Status
    Public Form_Status_Aktualny As Form_Status

    ''' <summary>
    ''' Appends a line to the status window and shows it; a line starting "#C" is an error and is
    ''' written in red without the marker.
    ''' </summary>
    Public Sub Form_Status_Dodaj_Opis(ByVal _Opis As String)
        If Form_Status_Aktualny Is Nothing OrElse Form_Status_Aktualny.IsDisposed Then Form_Status_Aktualny = New Form_Status
        Dim rtb As RichTextBox = Form_Status_Aktualny.RTB_Opis
        rtb.SelectionStart = rtb.TextLength
        rtb.SelectionColor = IIf(_Opis.StartsWith("#C"), Color.Red, rtb.ForeColor)
        rtb.AppendText(If(_Opis.StartsWith("#C"), _Opis.Substring(2), _Opis) & vbNewLine)
        If Not Form_Status_Aktualny.Visible Then Form_Status_Aktualny.Show()
        Form_Status_Aktualny.Refresh()
    End Sub
End Module
