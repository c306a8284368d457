' Sends one mail through System.Net.Mail, reading the server, port, SSL flag, user and
' JK_Kr-encoded password from the settings JK_Rejestry keeps. Every outcome becomes a line in the
' status window, red on failure, and the Boolean result tells the caller whether the send went
' through.
Imports System.Net
Imports System.Net.Mail

Public Module Module_JK_Poczta

    ''' <summary>
    ''' Sends one mail through the SMTP settings; True when sent, otherwise the error goes to the
    ''' status window and the result is False.
    ''' </summary>
    Public Function JK_Wyslij_PoczteSMTP(ByVal _Od As String, ByVal _Do As String, ByVal _Odpowiedz_Do As String, ByVal _Temat As String, ByVal _Tresc As String,
                                         ByVal _Html As Boolean, ByVal _Potwierdzenie_Odczytu As Boolean, ByVal _Zalaczniki As ArrayList) As Boolean
        Try
            Using m As New MailMessage(_Od, _Do, _Temat, _Tresc)
                Try
                    m.IsBodyHtml = _Html
                    ' ReplyToList.Add throws on an empty or malformed address, and the outer Catch
                    ' turns that into a failed send.
                    m.ReplyToList.Add(_Odpowiedz_Do)
                    If _Potwierdzenie_Odczytu Then m.Headers.Add("Disposition-Notification-To", _Od)
                    For Each z As String In _Zalaczniki
                        m.Attachments.Add(New Attachment(z))
                    Next
                    ' CInt throws on a non-numeric port, which also ends in the outer Catch.
                    Dim s As New SmtpClient(JK_Rejestry.Rejestr_Odczytaj("SMTP_Serwer").ToString(), CInt(JK_Rejestry.Rejestr_Odczytaj("SMTP_Port").ToString()))
                    ' SSL is on only for "TAK" after trimming and upper-casing, so "tak " also
                    ' counts and any other text leaves it off.
                    s.EnableSsl = (JK_Rejestry.Rejestr_Odczytaj("SMTP_SSL <Tak/Nie>").ToString().Trim().ToUpper() = "TAK")
                    ' Credentials are set only when a user name is stored. The password is decoded
                    ' with the built-in key, the same one Form_Opcje uses to store it.
                    If JK_Rejestry.Rejestr_Odczytaj("SMTP_Uzytkownik").ToString() <> "" Then
                        s.Credentials = New NetworkCredential(JK_Rejestry.Rejestr_Odczytaj("SMTP_Uzytkownik").ToString(), JK_Kr(JK_Rejestry.Rejestr_Odczytaj("SMTP_Haslo").ToString(), False, ""))
                    End If
                    s.Send(m)
                Finally
                    ' Mono's MailMessage.Dispose leaves the attachment files open.
                    For Each a As Attachment In m.Attachments
                        a.Dispose()
                    Next
                End Try
            End Using
            Form_Status_Dodaj_Opis("Wysłano pocztę do: " & _Do)
            Return True
        Catch ex As Exception
            ' "#C" tells Form_Status_Dodaj_Opis to strip the marker and write the line in red.
            Form_Status_Dodaj_Opis("#CBłąd wysyłki do " & _Do & ": " & ex.Message)
            Return False
        End Try
    End Function
End Module
