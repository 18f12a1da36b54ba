' Stand-in for Quiksoft.FreeSMTP, the outside mail component basEmail sends through, which can't be
' had here. Only the members basEmail calls are here; SMTP.Send sends the message through
' System.Net.Mail to the server it was made with.
Imports System.Net.Mail

Namespace Global.Quiksoft.FreeSMTP

    Public Enum RecipientType
        [To]
    End Enum

    Public Enum BodyPartFormat
        Plain
    End Enum

    Public Class EmailAddress
        Public Email As String
        Public Name As String
    End Class

    Public Class Recipients
        Inherits List(Of MailAddress)

        Public Overloads Sub Add(ByVal strEmail As String, ByVal strName As String, ByVal type As RecipientType)
            Add(New MailAddress(strEmail, strName))
        End Sub
    End Class

    Public Class BodyParts
        Inherits List(Of String)

        Public Overloads Sub Add(ByVal strBody As String, ByVal format As BodyPartFormat)
            Add(strBody)
        End Sub
    End Class

    Public Class EmailMessage
        Public From As New EmailAddress
        Public Recipients As New Recipients
        Public BodyParts As New BodyParts
        Public Subject As String
    End Class

    Public Class SMTP
        Private ReadOnly strServer As String

        Public Sub New(ByVal strServer As String)
            Me.strServer = strServer
        End Sub

        Public Sub Send(ByVal mail As EmailMessage)
            Using msg As New MailMessage(), client As New SmtpClient(strServer)
                msg.From = New MailAddress(mail.From.Email, mail.From.Name)
                For Each adr As MailAddress In mail.Recipients
                    msg.To.Add(adr)
                Next
                msg.Subject = mail.Subject
                msg.Body = String.Join(vbCrLf, mail.BodyParts)
                client.Send(msg)
            End Using
        End Sub
    End Class

End Namespace
