' Registration window: on load it reads the admin record from tblAdmin, shows the serial and a
' per-install unique number, and, if fnRegistered reports registration, locks the owner fields and
' hides the request controls. The register toolbar button checks connectivity with ICMPClass.Ping,
' validates the owner, email and mobile fields, and passes a body built from them to emailCode.
' Code, reached from the save button or Button1, parses the serial and unique numbers back out of
' the label captions and checks them with the entered code through TheCode. It then writes the
' registered flag and owner details through sqlDB and locks the form.
Option Strict Off
Option Explicit On

Imports System.IO

Public Class frmRegister

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	''' <summary>
	''' Dispatches on which toolbar button was clicked; any other button does nothing.
	''' </summary>
	Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
		Dim strBody As String
		Dim blnOK As Boolean
		Dim udtPing As ICMPClass.ICMPReplyStructure
		Dim cICMP As ICMPClass

		If e.Button Is btnRegister Then
			udtPing = New ICMPClass.ICMPReplyStructure
			cICMP = New ICMPClass
			' udtPing keeps only the last reply, so the connection test below depends on the
			' second host answering.
			udtPing = cICMP.Ping("203.0.113.10", 2000, 32, 32)
			udtPing = cICMP.Ping("www.smtp.com", 2000, 32, 32)

			'Don't want to email out if we don't have a connection
			If udtPing.Message <> "Success" Then
				MsgBox("An internet connection is required for this function to work.", MsgBoxStyle.Critical, "No internet connection")
				Exit Sub
			End If

			MsgBox("This feature will send your eLogbook serial number and unique number, via an email message, to the eLogbook server." & vbCrLf & "Certain internet service providers will block this email because they will identify it, incorrectly, as spam." & vbCrLf & "If the email is blocked then you should, manually, copy the serial number and unique number into an email and send it to:" & vbCrLf & "codes@elogbook.example", MsgBoxStyle.Exclamation, "Request an eLogbook code")

			' A '<' anywhere, or too short a value, counts as missing: name and email need at
			' least 3 characters, the mobile number at least 10, so a 9-digit number is rejected.
			If txtOwner.Text.IndexOf("<") > -1 Or Len(txtOwner.Text) < 3 Then
				MsgBox("You must enter in your name first.", MsgBoxStyle.Critical, "Missing data")
				Exit Sub
			End If
			If txtemail.Text.IndexOf("<") > -1 Or Len(txtemail.Text) < 3 Then
				MsgBox("You must enter in your email address first.", MsgBoxStyle.Critical, "Missing data")
				Exit Sub
			End If
			If txtCel.Text.IndexOf("<") > -1 Or Len(txtCel.Text) < 10 Then
				MsgBox("You must enter in your mobile number first.", MsgBoxStyle.Critical, "Missing data")
				Exit Sub
			End If

			' Body lines in order: greeting, serial caption, unique caption, owner, email, mobile;
			' the captions are sent as displayed, prefixes included.
			strBody = "Dear Jane. Please may I have an eLogbook code." & vbCrLf & lblSerial.Text & vbCrLf & lblUnique.Text & vbCrLf & txtOwner.Text & vbCrLf & txtemail.Text & vbCrLf & txtCel.Text
			Cursor.Current = Cursors.WaitCursor
			' The second emailCode call, with True, runs only when the first returns True, and the
			' success message depends on that first result alone.
			blnOK = emailCode(strBody, False)
			If blnOK Then emailCode(strBody, True)
			Cursor.Current = Cursors.Default
			If blnOK Then
				MsgBox("Your request has succesfully been sent to the server, you should shortly receive your code.", MsgBoxStyle.Information, "Sent succesfully")
			End If
		ElseIf e.Button Is btnSave Then
			Code()
		ElseIf e.Button Is btnExit Then
			Me.Close()
		End If
	End Sub


	Private Sub frmRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim cmd As OleDb.OleDbCommand
		Dim rdr As OleDb.OleDbDataReader
		Dim lngUnique As Long
		Dim strOwner As String, strLicense As String
		Dim intSerial As Integer

		' Any runtime error jumps to Err_Handler, which shows Err.Description and exits; with an
		' empty tblAdmin, Read returns False and the field reads below fail this way.
		On Error GoTo Err_Handler

		'Get the administration data
		'---------------------------
		cmd = New OleDb.OleDbCommand("SELECT * FROM tblAdmin", cn)
		rdr = cmd.ExecuteReader
		rdr.Read()
		' DBNull fields leave the defaults: empty text boxes, and zero for the serial and unique
		' numbers.
		If Not IsDBNull(rdr("strOwner")) Then txtOwner.Text = rdr("strOwner")
		If Not IsDBNull(rdr("strLicense")) Then txtLicense.Text = rdr("strLicense")
		If Not IsDBNull(rdr("lngUnique")) Then lngUnique = rdr("lngUnique")
		If Not IsDBNull(rdr("intSerial")) Then intSerial = rdr("intSerial")
		rdr.Close()
		cmd = Nothing
		' Code strips the "Serial Number:" prefix from this caption and parses the rest, so the
		' two texts must stay in step.
		lblSerial.Text = "Serial Number:   " & intSerial
		Me.Text = "Version " & strVersion & " - [" & intSerial & "]"
		lblSerial.Visible = True

		'Are we already registered????
		'Won't be able to change owner/license later on
		'----------------------------------------------
		If fnRegistered() Then
			txtOwner.Enabled = False
			txtLicense.Enabled = False
			txtemail.Visible = False
			txtCel.Visible = False
			Label4.Visible = False
			txtCode.Visible = False
			lblUnique.Visible = False
			lblRegistered.Visible = True
			' Same lockdown as after a successful registration in Code; both places must be kept
			' matching.
			ToolBar1.Buttons(0).Enabled = False
			ToolBar1.Buttons(1).Enabled = False
		Else
			txtCode.Visible = True
			lblUnique.Visible = True
			lblRegistered.Visible = False

			'Generate a unique number, if the user hasn't got it yet
			'-------------------------------------------------------
			If lngUnique = 0 Then
				Randomize()
				' Rnd gives a value from 0 up to but not including 1, so the number runs from 0 to
				' just under ten million, e.g. 0.4821 gives 4821000; the Single is rounded on
				' assignment to Long.
				lngUnique = Rnd() * 10000000
				' No WHERE clause, so every tblAdmin row gets the number; storing it keeps it
				' stable across loads, while a result of 0 would be regenerated on the next load.
				sql = "UPDATE tblAdmin SET tblAdmin.lngUnique = " & lngUnique
				sqlDB(sql)
			End If
			lblUnique.Text = "Unique Number: " & lngUnique
		End If
Exit_Handler:
	Exit Sub
Err_Handler:
	MsgBox(Err.Description)
	Resume Exit_Handler
	End Sub

	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		Code()
	End Sub


	''' <summary>
	''' Validates the typed code against the serial and unique numbers, asks for confirmation, then
	''' records the registration permanently.
	''' </summary>
	Private Sub Code()
		Dim strUnique As String, strSerial As String
		Dim lngSerial As Integer, lngCode As Long, lngUnique As Long
		Dim msgResults As MsgBoxResult

		On Error GoTo Err_Handler

		If Len(txtCode.Text) = 0 Then
			MsgBox("Invalid code entered.", MsgBoxStyle.Critical, "Code is invalid")
			Exit Sub
		End If

		'Clean up the serial number and unqiue number
		strSerial = Replace(lblSerial.Text, "Serial Number:", "")
		' Mirrors the caption prefixes set in frmRegister_Load.
		strUnique = Replace(lblUnique.Text, "Unique Number:", "")
		lngSerial = CInt(strSerial)
		' A non-numeric code such as "12a" makes CLng raise an error, handled by Err_Handler, so
		' nothing is written.
		lngCode = CLng(txtCode.Text)
		lngUnique = CLng(strUnique)
		If Not TheCode(lngUnique, lngCode, lngSerial) Then
			MsgBox("Invalid code entered.", MsgBoxStyle.Critical, "Code is invalid")
			Exit Sub
		End If

		'Valid entry ... ask if the user really wants
		'to continue as this will be a permanent change.
		'-----------------------------------------------
		msgResults = MsgBox("If you continue you will not be able to change any user information at a later date." & vbCrLf & "Are you absolutely sure that you want to continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "Important warning")
		If msgResults = MsgBoxResult.No Then
			Exit Sub
		End If

		'Final check before updating the firm details
		'---------------------------------------------
		Dim intIndex As Integer
		intIndex = txtOwner.Text.IndexOf("<")
		intIndex = txtLicense.Text.IndexOf("<")
		If txtOwner.Text.IndexOf("<") > -1 Or txtLicense.Text.IndexOf("<") > -1 Then
			MsgBox("It looks like there is an invalid user name or license number entered.", MsgBoxStyle.Critical, "User name and license number required.")
			Exit Sub
		End If

		'Validate the code entered
		'-------------------------
		If TheCode(lngUnique, lngCode, lngSerial) Then
			'Create registration file so that the trial period expiration form doesn't get tripped accross
			If Not File.Exists("C:\Program Files\Windows.ini") Then
				Dim tw As StreamWriter
				tw = New StreamWriter("C:\Program Files\Windows.ini")
				tw.WriteLine("[Windows Initialisation]")
				tw.WriteLine("Do not delete this file")
				tw.WriteLine("[END]")
				tw.Close()
			End If
			'Update the flag to show that we are now registered
			'--------------------------------------------------
			sql = "UPDATE tblAdmin SET tblAdmin.blnRegistered = True;"
			' Like the updates below, this has no WHERE clause and applies to every tblAdmin row.
			sqlDB(sql)

			'Update the firm details
			sql = "UPDATE tblAdmin SET tblAdmin.strOwner = '" & Replace(txtOwner.Text, "'", "''") & "';"
			' Single quotes are doubled for the SQL literal, so O'Neil is sent as 'O''Neil' and
			' stored unchanged.
			sqlDB(sql)
			sql = "UPDATE tblAdmin SET tblAdmin.strLicense = '" & Replace(txtLicense.Text, "'", "''") & "';"
			sqlDB(sql)

			'Don't want the edit to be switched on
			'Won't be able to change owner/license later on
			'----------------------------------------------
			txtOwner.Enabled = False
			txtLicense.Enabled = False
			txtemail.Visible = False
			txtCel.Visible = False
			Label4.Visible = False
			txtCode.Visible = False
			lblUnique.Visible = False
			lblRegistered.Visible = True
			ToolBar1.Buttons(0).Enabled = False
			ToolBar1.Buttons(1).Enabled = False

			MsgBox("Registration successfull.", MsgBoxStyle.Information, "Registration code accepted")
		Else
			MsgBox("Invalid code entered.", MsgBoxStyle.Critical, "Code is invalid")
		End If
Exit_Handler:
	Exit Sub
Err_Handler:
	MsgBox(Err.Description)
	Resume Exit_Handler
	End Sub

End Class
