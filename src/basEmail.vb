' Sends strMsg as a plain-text email to an SMS gateway or to a mailbox, chosen by blnSMS, and
' shows any send failure in a message box instead of raising it.
Imports Quiksoft.FreeSMTP
Module basEmail
    Public Function emailCode(ByVal strMsg As String, ByVal blnSMS As Boolean) As Boolean
        'send registration code to IT.
        Dim mail As EmailMessage
        Dim objSmtp As SMTP
        Dim strAddress, strSubject As String
        ' Any error jumps to L1, so the function returns its default False whenever building or
        ' sending fails.
        On Error GoTo L1
        mail = New EmailMessage
        If blnSMS Then
            strSubject = "SMS_GATEWAY_KEY"
            strAddress = "0800000000@smsbroadcast.vine.co.za"
        Else
            strSubject = "eLogbook user requesting a code."
            strAddress = "codes@client.example"
        End If
        mail.From.Email = "billing@company.example"
        mail.From.Name = "billing@company.example"
        mail.Recipients.Add(strAddress, strAddress, RecipientType.To)
        mail.Subject = strSubject
        mail.BodyParts.Add(strMsg, BodyPartFormat.Plain) ' set message body
        objSmtp = New SMTP("smtp.com")
        objSmtp.Send(mail)
        emailCode = True
L0:
        Exit Function
L1:
        ' Error number 5 is reported as a firewall block; other errors show their description and
        ' number.
        If Err.Number = 5 Then
            MsgBox("email request for registration code has been blocked by ISP firewall.", MsgBoxStyle.Critical, "Unable to send")
        Else
            MsgBox(Err.Description & "Error number: " & Err.Number, MsgBoxStyle.Critical, "Send eMail")
        End If
        ' Resume clears the error and exits through L0, leaving the result False.
        Resume L0
    End Function
End Module
