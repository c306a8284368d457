''' <summary>
''' The base form of the programs: an options button, a settings menu (SMTP) and a status strip.
''' </summary>
Public Class Form_Pusta
    Inherits Form

    Public MS_Menu As New MenuStrip
    Public WithEvents _Form_Opcje As New Button With {.Text = "Opcje", .AutoSize = True}
    ''' <summary>
    ''' It starts hidden, so the settings menu offers it only once Visible is set.
    ''' </summary>
    Public WithEvents TSMI_UstawieniaSMTP As New ToolStripMenuItem("Ustawienia SMTP") With {.Visible = False}
    Public TS_Lewy As New StatusStrip
    Public TSL_Status As New ToolStripStatusLabel With {.Visible = False}

    ''' <summary>
    ''' Each pair is {registry name, default}, and Form_Opcje writes the default when the name has
    ''' no stored value. The mail sender reads these names verbatim, including "SMTP_SSL
    ''' &lt;Tak/Nie&gt;".
    ''' </summary>
    Public Shared ReadOnly Parametry_SMTP As New ArrayList From {
        New String() {"SMTP_Serwer", "localhost"}, New String() {"SMTP_Port", "25"}, New String() {"SMTP_SSL <Tak/Nie>", "Nie"},
        New String() {"SMTP_Uzytkownik", ""}, New String() {"SMTP_Haslo", ""}, New String() {"SMTP_eMail", ""}}

    Public Sub New()
        Dim ustawienia As New ToolStripMenuItem("Ustawienia")
        ustawienia.DropDownItems.Add(TSMI_UstawieniaSMTP)
        MS_Menu.Items.Add(ustawienia)
        TS_Lewy.Items.Add(TSL_Status)
        Controls.Add(_Form_Opcje)
        Controls.Add(MS_Menu)
        Controls.Add(TS_Lewy)
        MainMenuStrip = MS_Menu
    End Sub

    ''' <summary>
    ''' Opens the options dialog over JK_Module1.DGV_Par_Dodatkowe.
    ''' </summary>
    Private Sub _Form_Opcje_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _Form_Opcje.Click
        ' No names are passed as encoded, so every option is stored as typed. Using disposes the
        ' dialog after ShowDialog returns, because closing a modal form only hides it.
        Using f As New Form_Opcje("Opcje", JK_Module1.DGV_Par_Dodatkowe)
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub TSMI_UstawieniaSMTP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMI_UstawieniaSMTP.Click
        ' "SMTP_Haslo" is passed as encoded, so the password goes through JK_Kr and the mail
        ' sender decodes it with the same built-in key.
        Using f As New Form_Opcje("Ustawienia SMTP", Parametry_SMTP, "SMTP_Haslo")
            f.ShowDialog(Me)
        End Using
    End Sub
End Class
