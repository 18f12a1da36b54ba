''' <summary>
''' Checks the program start. On a fresh database it adds each listed tblAdmin column and
''' intDecimals holds 2; without the database file it returns False after one message box.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartOpensTheDatabaseAndAddsTheMissingAdminFields()
        StartProgram()
        For Each strField As String In {"blnGreyLines", "datPrevious", "datExpiry", "datIssued", "intDecimals"}
            Assert.True(ColumnExists("tblAdmin", strField), strField)
        Next
        Assert.Equal("2", strDlookup("intDecimals", "tblAdmin"))
    End Sub

    <Fact>
    Public Sub StartWithoutTheDatabaseIsRefused()
        cn.Close()
        File.Delete(Path.Combine(Application.StartupPath, "eLogbook61.mdb"))
        Dim blnStarted As Boolean = True
        ' Modal records and answers the refusal message, so the start does not block.
        Dim messages As List(Of String) = Modal(Sub() blnStarted = basStartup())
        Assert.False(blnStarted)
        Assert.Equal({"The eLogbook database could not be located."}, messages)
    End Sub
End Class
