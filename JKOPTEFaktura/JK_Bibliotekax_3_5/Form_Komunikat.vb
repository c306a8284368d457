''' <summary>
''' A message window with a title, a text and up to two buttons.
''' </summary>
Public Class Form_Komunikat
    Inherits Form

    Public Label_Tresc As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
    Public Button1 As New Button With {.DialogResult = DialogResult.Yes}
    Public Button2 As New Button With {.DialogResult = DialogResult.OK}

    Public Sub New()
        ClientSize = New Size(420, 160)
        StartPosition = FormStartPosition.CenterScreen
        Dim przyciski As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        przyciski.Controls.AddRange(New Control() {Button2, Button1})
        Controls.Add(Label_Tresc)
        Controls.Add(przyciski)
    End Sub
End Class

Public Module Form_Komunikat_Module

    Public Enum _Tlo
        Komunikat
        Ostrzezenie
        Blad
    End Enum

    Public Enum _Ikona
        Information
        Warning
        [Error]
        Question
    End Enum

    Public Enum _Button_Ikona
        Brak
        OK
        Anuluj
        Tak
        Nie
    End Enum

    ''' <summary>
    ''' Shows a message. A button appears when it has a text or an icon other than Brak; without a
    ''' text it is labelled with its icon's name. Modal waits for the answer.
    ''' </summary>
    Public Function JK_Komunikat(ByVal _tlo As _Tlo, ByVal _ikona As _Ikona, ByVal _Tytul As String, ByVal _Tresc As String,
                                 ByVal _Button1_Tekst As String, ByVal _Button1_Ikona As _Button_Ikona,
                                 ByVal _Button2_Tekst As String, ByVal _Button2_Ikona As _Button_Ikona, ByVal _Modalny As Boolean) As DialogResult
        Dim f As New Form_Komunikat
        f.Text = _Tytul
        f.Label_Tresc.Text = _Tresc
        f.BackColor = Choose(_tlo + 1, SystemColors.Info, Color.Khaki, Color.MistyRose)
        f.Icon = Choose(_ikona + 1, SystemIcons.Information, SystemIcons.Warning, SystemIcons.Error, SystemIcons.Question)
        Ustaw_Przycisk(f.Button1, _Button1_Tekst, _Button1_Ikona)
        Ustaw_Przycisk(f.Button2, _Button2_Tekst, _Button2_Ikona)
        If _Modalny Then Return f.ShowDialog()
        f.Show()
        Return DialogResult.None
    End Function

    Private Sub Ustaw_Przycisk(ByVal _Button As Button, ByVal _Tekst As String, ByVal _Ikona As _Button_Ikona)
        _Button.Visible = (_Tekst <> "" Or _Ikona <> _Button_Ikona.Brak)
        _Button.Text = IIf(_Tekst <> "", _Tekst, _Ikona.ToString())
    End Sub
End Module
