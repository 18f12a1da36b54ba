''' <summary>
''' Drives the registration form from the main menu while MailSink catches the mail the program
''' sends. Request clicks the register button inside Modal and returns every message that click
''' raises, while OpenRegister asserts that opening the form and running the test's actions raise no
''' message outside such clicks. The tests check that a full request sends two mails and reports
''' success, that missing details or no network stop it before any mail, that the unique number is
''' drawn once and kept in tblAdmin, and that a wrong or empty code leaves the program unregistered.
''' </summary>
Public Class RegisterTests

    ''' <summary>
    ''' Matched only as a prefix of the first message of a request that gets past the connection
    ''' check.
    ''' </summary>
    Private Const Warning As String = "This feature will send your eLogbook serial number and unique number, via an email message, to the eLogbook server."

    Private Shared Sub OpenRegister(ByVal act As Action(Of frmRegister))
        ' Passing the form's menu click as a delegate lets Opened hand the opened frmRegister to
        ' act; Assert.Empty fails the test on any message not collected by Modal inside act.
        Assert.Empty(Opened(AddressOf New frmMain().mnuRegister.PerformClick, act))
    End Sub

    Private Shared Function Request(ByVal frm As frmRegister) As List(Of String)
        ' Every message raised by one click of the register button, in the order shown.
        Return Modal(Sub() Click(frm.ToolBar1, frm.btnRegister))
    End Function

    <Fact>
    Public Sub RegisterSendsTheCodeRequestAndRefusesAWrongCode()
        StartProgram()
        ' The sink must be listening before the request is sent; its constructor fails the test
        ' unless every network interface is loopback.
        Using sink As New MailSink()
            OpenRegister(Sub(frm)
                             frm.txtOwner.Text = "Jo Pilot"
                             frm.txtemail.Text = "jo@pilot.example"
                             frm.txtCel.Text = "0820000000"
                             Dim messages As List(Of String) = Request(frm)
                             ' A complete request shows exactly two messages: the warning, then
                             ' the confirmation.
                             Assert.Equal(2, messages.Count)
                             Assert.StartsWith(Warning, messages(0))
                             Assert.Equal("Your request has succesfully been sent to the server, you should shortly receive your code.", messages(1))
                             frm.txtCode.Text = "99999999"
                             ' An eight-digit code that was never issued is refused.
                             Assert.Equal({"Invalid code entered."}, Modal(Sub() Click(frm.ToolBar1, frm.btnSave)))
                         End Sub)
            ' One request sends two mails: the code request, then a message to an SMS gateway
            ' address.
            Assert.Equal(2, sink.Mails.Count)
            Assert.Contains("To: ""codes@client.example""", sink.Mails(0))
            ' The first mail carries the serial and the unique number stored in tblAdmin, in the
            ' same wording the form's labels use.
            Assert.Contains("Serial Number:   1234" & vbCrLf & "Unique Number: " & strDlookup("lngUnique", "tblAdmin"), sink.Mails(0))
            Assert.Contains("To: ""0800000000@smsbroadcast.vine.co.za""", sink.Mails(1))
        End Using
        Assert.False(fnRegistered())
    End Sub

    <Fact>
    Public Sub RegisterShowsTheSerialAndDrawsTheUniqueNumberOnce()
        StartProgram()
        Dim strUnique As String = Nothing
        OpenRegister(Sub(frm)
                         Assert.Equal("Serial Number:   1234", frm.lblSerial.Text)
                         strUnique = frm.lblUnique.Text
                     End Sub)
        ' Opening the form has stored a non-zero unique number in tblAdmin.
        Assert.NotEqual("0", strDlookup("lngUnique", "tblAdmin"))
        Assert.Equal("Unique Number: " & strDlookup("lngUnique", "tblAdmin"), strUnique)
        ' The second opening shows the same number, so it is drawn only once and then reused.
        OpenRegister(Sub(frm) Assert.Equal(strUnique, frm.lblUnique.Text))
    End Sub

    <Fact>
    Public Sub RequestWithoutNameEmailOrMobileIsRefused()
        StartProgram()
        Using sink As New MailSink()
            OpenRegister(Sub(frm)
                             ' Each request shows the warning first, so the refusal is message 1.
                             Assert.Equal("You must enter in your name first.", Request(frm)(1))
                             frm.txtOwner.Text = "Jo Pilot"
                             Assert.Equal("You must enter in your email address first.", Request(frm)(1))
                             frm.txtemail.Text = "jo@pilot.example"
                             ' A nine-digit mobile number gets the same refusal as a missing one,
                             ' while the ten-digit number in the first test is accepted.
                             frm.txtCel.Text = "082000000"
                             Assert.Equal("You must enter in your mobile number first.", Request(frm)(1))
                         End Sub)
            Assert.Empty(sink.Mails)
        End Using
    End Sub

    <Fact>
    Public Sub RequestWithoutAConnectionStops()
        StartProgram()
        Using sink As New MailSink()
            ' Taking the loopback link down leaves the machine with no working interface at all.
            Process.Start("ip", "link set lo down").WaitForExit()
            Try
                ' The only message is the connection refusal, with no warning, so the connection
                ' check runs before the warning.
                OpenRegister(Sub(frm) Assert.Equal({"An internet connection is required for this function to work."}, Request(frm)))
            Finally
                ' Bringing loopback back up in Finally keeps the sink and later tests working even
                ' if the assert fails.
                Process.Start("ip", "link set lo up").WaitForExit()
            End Try
            Assert.Empty(sink.Mails)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyCodeIsRefused()
        StartProgram()
        ' Saving with no code entered is refused like a wrong code.
        OpenRegister(Sub(frm) Assert.Equal({"Invalid code entered."}, Modal(Sub() Click(frm.ToolBar1, frm.btnSave))))
        Assert.False(fnRegistered())
    End Sub
End Class
