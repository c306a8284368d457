''' <summary>
''' The small "please wait" window shown over a form during a run.
''' </summary>
Public Class JK_Progres
    Inherits Form

    Public ProgressBar1 As New ProgressBar With {.Dock = DockStyle.Fill, .Style = ProgressBarStyle.Marquee}

    Public Sub New()
        Text = "Proszę czekać..."
        ClientSize = New Size(300, 30)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ' Manual lets JK_Progres_Pokaz_Center_Form set Location itself, without a start position
        ' overriding it on Show.
        StartPosition = FormStartPosition.Manual
        ShowInTaskbar = False
        Controls.Add(ProgressBar1)
    End Sub
End Class

Public Module Module_JK_Progres

    Public Sub JK_Progres_Pokaz_Center_Form(ByVal _Form As Form, ByVal _Progres As JK_Progres)
        ' Centers on the outer bounds with integer division. For example, a form at Left 100 and
        ' Width 800 with a window 316 wide gives 100 + 484 \ 2 = 342.
        _Progres.Location = New Point(_Form.Left + (_Form.Width - _Progres.Width) \ 2, _Form.Top + (_Form.Height - _Progres.Height) \ 2)
        _Progres.Show()
        ' Refresh paints the window at once, before the run that follows holds up the message
        ' loop.
        _Progres.Refresh()
    End Sub

    Public Sub JK_Progres_Ukryj(ByVal _Progres As JK_Progres)
        _Progres.Hide()
    End Sub
End Module
