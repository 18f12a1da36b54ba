''' <summary>
''' Shared helpers for the program: conversions that map null or DBNull input to zero, converters
''' between decimal hours and "h:mm" text, a numeric code check, a day-number calculation, and two
''' lookups that run on the connection cn. Hm and Mh use matching tables, so 5-minute steps map to
''' tenths of an hour in both directions, except 15 and 45, which map to quarters. Both database
''' lookups need cn to be open before they are called.
''' </summary>
Module basOrgModules


    'For mathematical calculations.
    Public Function Nz(ByVal strValue As String) As Double
        ' VB's = treats Nothing as "", so Nothing also returns 0 here; CDbl then parses with the
        ' current culture and throws on non-numeric text.
        If strValue = "" Then Return (0)
        If IsDBNull(strValue) Or IsNothing(strValue) Then Return (0)
        Return (CDbl(strValue))
    End Function

    'For events when you want convert something from object to Number.
    Public Function Nzz(ByVal objValue As Object) As Double
        If IsDBNull(objValue) Or IsNothing(objValue) Then Return (0)
        Return (CDbl(objValue))
    End Function
    'For events when you want set the radio button and object value is DBNULL
    Public Function IsIBNull(ByVal objValue As Object) As Boolean
        If IsDBNull(objValue) Or IsNothing(objValue) Then Return (False)
        ' CInt rounds half to even, so 0.4 and 0.5 both return False here; negative values pass
        ' both tests and end with the function's default False.
        If CInt(objValue) = 0 Then Return (False)
        If CDbl(objValue) > 0 Then Return (True)
    End Function
    'Convert numeric to string with at least one decimal.
    Public Function IBstr(ByVal dblValue As Double) As String
        Dim strValue As String
        Dim n As Integer

        strValue = CStr(dblValue)
        ' The decimal separator of the current culture, which CStr writes and CDbl reads back.
        Dim strSep As String = Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator

        Dim intLen As Integer = Len(strValue)
        ' Example in a culture using ".": 3 becomes "3", has no separator, and is returned as
        ' "3.0"; 2.5 comes back unchanged as "2.5".
        For n = 1 To intLen
            If Mid(strValue, n, 1) = strSep Then
                Return (strValue)
            End If

        Next
        Return (strValue & strSep & "0")
    End Function

    'Convert numeric to string (::)
    Public Function Hm(ByVal dblInput As Double) As String
        Dim intHrs As Integer
        Dim strHrs As String, strMin As String
        Dim intMin As Integer

        ' Int floors, so the fraction tested below lies in [0, 1); 2.75 gives hours 2 and fraction
        ' 0.75.
        intHrs = CInt(Int(dblInput))
        'Apporach.
        If Math.Round(dblInput - intHrs, 1) = 0 Then intMin = 0
        If Math.Round(dblInput - intHrs, 1) = 0.1 Then intMin = 5
        If Math.Round(dblInput - intHrs, 1) = 0.2 Then intMin = 10
        ' Math.Round(0.25, 1) rounds to even, giving 0.2, so the test above first sets 10 and this
        ' two-decimal test overrides it with 15.
        If Math.Round(dblInput - intHrs, 2) = 0.25 Then intMin = 15
        If Math.Round(dblInput - intHrs, 1) = 0.3 Then intMin = 20
        If Math.Round(dblInput - intHrs, 1) = 0.4 Then intMin = 25
        If Math.Round(dblInput - intHrs, 1) = 0.5 Then intMin = 30
        If Math.Round(dblInput - intHrs, 1) = 0.6 Then intMin = 35
        If Math.Round(dblInput - intHrs, 1) = 0.7 Then intMin = 40
        If Math.Round(dblInput - intHrs, 1) = 0.8 Then intMin = 50
        ' 0.75 rounds to 0.8, so the 0.8 test sets 50 first; this test must stay after it for 2.75
        ' to give "2:45". A fraction that rounds to 1.0, such as 0.96, matches no test, so the
        ' minutes stay 0 and the hour is not carried.
        If Math.Round(dblInput - intHrs, 2) = 0.75 Then intMin = 45
        If Math.Round(dblInput - intHrs, 1) = 0.9 Then intMin = 55

        strHrs = CStr(intHrs)
        strMin = CStr(intMin)
        If Len(strMin) = 1 Then
            strMin = "0" & strMin
        End If

        Return (strHrs & ":" & strMin)
    End Function

    'Convert string to numeric.
    Public Function Mh(ByVal strInput As String) As Double
        Dim dblMin As Double
        Dim intHrs As Integer, intMin As Integer
        Dim intLen As Integer
        Dim n As Integer

        If IsDBNull(strInput) Or IsNothing(strInput) Or strInput = "" Then Return (0)

        dblMin = 99
        intLen = Len(strInput)

        ' n becomes the number of minute digits after a ":", "." or "-" found second or third from
        ' the end, and later tests override earlier ones: "1:30" gives n = 2, "12.5" gives n = 1.
        If Left(Right(strInput, 3), 1) = ":" Then
            n = 2
        End If

        If Left(Right(strInput, 2), 1) = ":" Then
            n = 1
        End If

        If Left(Right(strInput, 3), 1) = "." Then
            n = 2
        End If

        If Left(Right(strInput, 2), 1) = "." Then
            n = 1
        End If

        If Left(Right(strInput, 3), 1) = "-" Then
            n = 2
        End If

        If Left(Right(strInput, 2), 1) = "-" Then
            n = 1
        End If

        If n = 0 Then MsgBox("Format error") : Return (0)

        ' The hours text is implicitly converted to Integer, which throws if it is not numeric.
        intHrs = Left(strInput, intLen - n - 1)

        intMin = Right(strInput, n)


        ' "2:45" gives 2 + 0.75 = 2.75, while "12.5" is read as 5 minutes and gives 12.1.
        If intMin = 0 Then dblMin = 0
        If intMin = 5 Then dblMin = 0.1
        If intMin = 10 Then dblMin = 0.2
        If intMin = 15 Then dblMin = 0.25
        If intMin = 20 Then dblMin = 0.3
        If intMin = 25 Then dblMin = 0.4
        If intMin = 30 Then dblMin = 0.5
        If intMin = 35 Then dblMin = 0.6
        If intMin = 40 Then dblMin = 0.7
        If intMin = 45 Then dblMin = 0.75
        If intMin = 50 Then dblMin = 0.8
        If intMin = 55 Then dblMin = 0.9

        If dblMin = 99 Then
            MsgBox("The minutes should only be entered in increments of 5.", MsgBoxStyle.Critical, "5 minute increments")
            ' After the warning, off-step minutes are still converted: "1:07" gives 7 / 60,
            ' rounded to 0.12, so the result is 1.12.
            dblMin = Math.Round(intMin / 60, 2)
        End If

        Return (intHrs + dblMin)

    End Function
    Public Function TheCode(ByVal lngUnique As Long, ByVal lngCode As Long, ByVal intSerial As Integer) As Boolean
        Dim lngValue As Long

        ' "/" is floating-point division and Fix truncates: unique 30000 with serial 2 gives 60000
        ' / 15 = 4000, minus 1 gives 3999, divided by 1967 gives about 2.03, so only code 2
        ' returns True.
        lngValue = Fix((Math.Abs(lngUnique) * intSerial / 15 - 1) / 1967)

        If lngCode = lngValue Then
            Return (True)
        Else
            Return (False)
        End If

    End Function

    'Business Logic Layer modules.
    'Julian Days Convertor for Date. ------------------------------
    Public Function Julian_days(ByVal yy As Integer, ByVal mm As Integer, ByVal dd As Integer) As Long
        Dim intTemp As Long  'intTemp variable

        If yy < 50 Then      'Always between 1950 en 2049
            yy = yy + 2000
        Else
            yy = yy + 1900
        End If

        ' This is an integer day-number formula in which * binds before \ and \ truncates toward
        ' zero; yy 0, mm 1, dd 1 (1 January 2000) yields 2451545.
        intTemp = dd - 32075 + 1461 * (yy + 4800 + (mm - 14) \ 12) \ 4
        intTemp = intTemp + 367 * (mm - 2 - ((mm - 14) \ 12) * 12) \ 12
        intTemp = intTemp - 3 * ((yy + 4900 + (mm - 14) \ 12) \ 100) \ 4

        Julian_days = intTemp
    End Function
    Public Function SingleMulti(ByVal strReg As String) As String
        Dim strValue As String

        'Set the connectionstring and the sql to get the data.
        sql = "SELECT blnMulti, strRegistration FROM tblAircraft WHERE " _
            & "(strRegistration = ?)"
        ' OleDb binds "?" placeholders by position, so the parameter's name plays no part in
        ' matching.
        Dim cnt As New System.Data.OleDb.OleDbCommand(sql, cn)
        cnt.Parameters.AddWithValue("@strRegistration", strReg)

        'Is it multi or single engine?

        strValue = Convert.ToString(cnt.ExecuteScalar)

        ' ExecuteScalar returns blnMulti from the first matching row; no row or DBNull becomes ""
        ' through Convert.ToString, so only a stored False gives "SE" and anything else gives
        ' "ME".
        If strValue = "False" Then
            strValue = "SE"

        Else
            strValue = "ME"

        End If

        Return strValue

    End Function
    Public Function HrsMin() As Boolean
        Dim cnt As New System.Data.OleDb.OleDbCommand
        Dim dtr As System.Data.OleDb.OleDbDataReader = Nothing

        cnt.CommandText = "SELECT blnHrsMin FROM tblAdmin"
        cnt.Connection = cn

        Try
            dtr = cnt.ExecuteReader
            dtr.Read()

            ' CInt(True) is -1, so any nonzero flag returns True; a zero flag, no row (reading a
            ' field after a failed Read throws and is caught) or any error ends with the default
            ' False.
            If CInt(dtr("blnHrsMin")) <> 0 Then
                Return (True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Check Hrs:min or not module")
        Finally
            ' Closing the reader in Finally frees cn for the next command, since a connection
            ' serves one open reader at a time.
            If dtr IsNot Nothing Then dtr.Close()
            cnt = Nothing 'Important!
        End Try

    End Function
End Module
