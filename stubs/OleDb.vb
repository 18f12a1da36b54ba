' Stand-in for System.Data.OleDb and the Jet engine (Microsoft.Jet.OLEDB.4.0), which Mono cannot
' provide. Only the members that eLogbook calls are here. Every call is handed on to
' Mono.Data.Sqlite: the .mdb named by the connection string's Data Source is an SQLite file, and the
' Jet SQL of the program is translated at run time (date literals, DELETE *, qualified SET targets,
' UPDATE ... INNER JOIN, True/False, ? parameters), and Jet's linked tables are followed into their
' database files. Being project source, these classes win over System.Data's own.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Boolean] = 11
        [Integer] = 3
        [Double] = 5
        [Date] = 7
        VarWChar = 202
    End Enum

    Public Class OleDbConnection
        Implements IDisposable

        Friend Inner As SqliteConnection
        Public Property ConnectionString As String
        Private ReadOnly Attached As New Dictionary(Of String, String)
        Private links As DataTable

        Public Sub New()
        End Sub

        Public Sub New(ByVal strConnection As String)
            ConnectionString = strConnection
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        ''' <summary>
        ''' Opens the SQLite file named by Data Source, with the path as Mono's IO sees it.
        ''' </summary>
        Public Sub Open()
            Dim m As Match = Regex.Match(ConnectionString, "Data Source\s*=\s*'?([^';]*)'?", RegexOptions.IgnoreCase)
            Dim strPath As String = JetSql.FilePath(m.Groups(1).Value)
            If Not IO.File.Exists(strPath) Then Throw New OleDbException("Could not find file '" & m.Groups(1).Value & "'.")
            Close()
            Inner = New SqliteConnection("Data Source=" & strPath & ";Version=3")
            Inner.Open()
            SqliteFunction.RegisterFunction(GetType(JetLeft))
        End Sub

        Public Sub Close()
            If Inner IsNot Nothing Then Inner.Close()
            Inner = Nothing
            Attached.Clear()
            links = Nothing
        End Sub

        ''' <summary>
        ''' Jet's linked tables (MSysObjects rows of Type 6): a linked name in the SQL becomes its
        ''' table in the linked database file, attached when first named. The links are read once a
        ''' connection.
        ''' </summary>
        Friend Function Linked(ByVal strSql As String) As String
            If links Is Nothing Then
                links = New DataTable
                links.Load(New SqliteCommand("SELECT Name, ForeignName, Database FROM MSysObjects WHERE Type = 6", Inner).ExecuteReader())
            End If
            For Each r As DataRow In links.Rows
                Dim strPattern As String = "\b" & r("Name") & "\b"
                If Not Regex.IsMatch(strSql, strPattern, RegexOptions.IgnoreCase) Then Continue For
                Dim strFile As String = JetSql.FilePath(r("Database"))
                If Not IO.File.Exists(strFile) Then Throw New OleDbException("Could not find file '" & r("Database") & "'.")
                If Not Attached.ContainsKey(strFile) Then
                    Attached(strFile) = "link" & Attached.Count
                    Dim cmd As New SqliteCommand("ATTACH DATABASE @file AS " & Attached(strFile), Inner)
                    cmd.Parameters.AddWithValue("@file", strFile)
                    cmd.ExecuteNonQuery()
                End If
                strSql = Regex.Replace(strSql, strPattern, Attached(strFile) & "." & r("ForeignName"), RegexOptions.IgnoreCase)
            Next
            Return strSql
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbException
        Inherits DbException

        Public Sub New(ByVal strMessage As String)
            MyBase.New(strMessage)
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property OleDbType As OleDbType
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits ObjectModel.Collection(Of OleDbParameter)

        Public Overloads Function Add(ByVal strName As String, ByVal oType As OleDbType) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = strName, .OleDbType = oType}
            Add(p)
            Return p
        End Function

        Public Function AddWithValue(ByVal strName As String, ByVal objValue As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = strName, .Value = objValue}
            Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal strSql As String)
            CommandText = strSql
        End Sub

        Public Sub New(ByVal strSql As String, ByVal cnn As OleDbConnection)
            CommandText = strSql
            Connection = cnn
        End Sub

        ''' <summary>
        ''' The SQLite command for the translated text, the ? placeholders bound by position.
        ''' </summary>
        Friend Function ToSqlite() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Inner Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized.")
            Dim cmd As New SqliteCommand(Connection.Linked(JetSql.Translate(CommandText)), Connection.Inner)
            For n As Integer = 0 To Parameters.Count - 1
                Dim p As OleDbParameter = Parameters(n)
                Dim objValue As Object = JetSql.Value(p.Value)
                ' Jet reads text as a date for a Date/Time field; the program names those @dat...
                If (p.OleDbType = OleDbType.Date OrElse p.ParameterName Like "@dat*") AndAlso TypeOf objValue Is String Then objValue = CDate(objValue)
                cmd.Parameters.AddWithValue("@p" & n, objValue)
            Next
            Return cmd
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Run(Function(c) c.ExecuteReader()))
        End Function

        Public Function ExecuteScalar() As Object
            Return Run(Function(c) c.ExecuteScalar())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Run(Function(c) c.ExecuteNonQuery())
        End Function

        ''' <summary>
        ''' SQLite's errors are raised as OleDbException, as the program expects of Jet.
        ''' </summary>
        Private Function Run(Of T)(ByVal fn As Func(Of SqliteCommand, T)) As T
            Try
                Return fn(ToSqlite())
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly rdr As SqliteDataReader
        Private blnRow As Boolean

        Friend Sub New(ByVal reader As SqliteDataReader)
            rdr = reader
        End Sub

        Default Public ReadOnly Property Item(ByVal strName As String) As Object
            Get
                Return rdr(Current(rdr.GetOrdinal(strName)))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As Object
            Get
                Return rdr(Current(intIndex))
            End Get
        End Property

        ''' <summary>
        ''' Like Jet, a field is read only on a row that Read found.
        ''' </summary>
        Private Function Current(ByVal intIndex As Integer) As Integer
            If Not blnRow Then Throw New InvalidOperationException("No data exists for the row/column.")
            Return intIndex
        End Function

        Public ReadOnly Property FieldCount As Integer
            Get
                Return rdr.FieldCount
            End Get
        End Property

        Public Function Read() As Boolean
            blnRow = rdr.Read()
            Return blnRow
        End Function

        Public Sub Close()
            rdr.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Friend ReadOnly Inner As SqliteDataAdapter

        Public Sub New(ByVal cmd As OleDbCommand)
            Inner = New SqliteDataAdapter(cmd.ToSqlite())
        End Sub

        Public Sub New(ByVal strSql As String, ByVal cnn As OleDbConnection)
            Me.New(New OleDbCommand(strSql, cnn))
        End Sub

        Public Function Fill(ByVal ds As DataSet, ByVal strTable As String) As Integer
            Return Inner.Fill(ds, strTable)
        End Function

        Public Function Fill(ByVal dt As DataTable) As Integer
            Return Inner.Fill(dt)
        End Function

        Public Function Update(ByVal ds As DataSet, ByVal strTable As String) As Integer
            Return Inner.Update(ds, strTable)
        End Function
    End Class

    Public Class OleDbCommandBuilder
        Private ReadOnly Inner As SqliteCommandBuilder

        Public Sub New(ByVal da As OleDbDataAdapter)
            Inner = New SqliteCommandBuilder(da.Inner)
            ' Jet keeps a Yes/No True as -1; added after the builder's own handler, this one sees
            ' the command the builder has filled in.
            AddHandler da.Inner.RowUpdating, Sub(sender, e)
                                                 For Each p As SqliteParameter In e.Command.Parameters
                                                     p.Value = JetSql.Value(p.Value)
                                                 Next
                                             End Sub
        End Sub

        Public Function GetInsertCommand() As SqliteCommand
            Return Inner.GetInsertCommand()
        End Function
    End Class

    ''' <summary>
    ''' Jet's Left(string, length), which SQLite lacks (and whose LEFT is a keyword there).
    ''' </summary>
    <SqliteFunction(Name:="JetLeft", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class JetLeft
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) Then Return args(0)
            Return Strings.Left(CStr(args(0)), CInt(args(1)))
        End Function
    End Class

    ''' <summary>
    ''' Rewrites the Jet SQL that SQLite rejects or reads otherwise; string literals stay as they
    ''' are.
    ''' </summary>
    Public Module JetSql

        ''' <summary>
        ''' The file as Mono's IO finds it: with MONO_IOMAP a backslash separates folders, while a
        ''' drive-letter path stays one file name in the working folder. SQLite sees neither.
        ''' </summary>
        Public Function FilePath(ByVal strPath As String) As String
            Dim strUnix As String = strPath.Trim().Replace("\", "/")
            Return If(IO.File.Exists(strUnix), strUnix, strPath.Trim())
        End Function

        ''' <summary>
        ''' Jet stores a True Yes/No as -1.
        ''' </summary>
        Public Function Value(ByVal objValue As Object) As Object
            If objValue Is Nothing Then Return DBNull.Value
            If TypeOf objValue Is Boolean Then Return If(CBool(objValue), -1, 0)
            Return objValue
        End Function

        Public Function Translate(ByVal strSql As String) As String
            Dim s As String = strSql.Trim()
            ' Outside quotes: dates, booleans and ? placeholders.
            Dim parts() As String = Regex.Split(s, "('(?:[^']|'')*')")
            Dim intParam As Integer = 0
            For n As Integer = 0 To parts.Length - 1 Step 2
                Dim p As String = parts(n)
                p = Regex.Replace(p, "#([^#]+)#", Function(m) "'" & CDate(m.Groups(1).Value).ToString("yyyy-MM-dd HH:mm:ss") & "'")
                ' Jet compares text without regard to case; a function's result in SQLite keeps no column collation.
                p = Regex.Replace(p, "\bLeft\s*\(((?>[^()]+|\((?<d>)|\)(?<-d>))*)\)", "(JetLeft($1) COLLATE NOCASE)", RegexOptions.IgnoreCase)
                p = Regex.Replace(p, "\bTrue\b", "-1", RegexOptions.IgnoreCase)
                p = Regex.Replace(p, "\bFalse\b", "0", RegexOptions.IgnoreCase)
                p = Regex.Replace(p, "\?", Function(m)
                                              intParam += 1
                                              Return "@p" & (intParam - 1)
                                          End Function)
                parts(n) = p
            Next
            s = String.Join("", parts)

            s = Regex.Replace(s, "^DELETE\s+\*\s+FROM", "DELETE FROM", RegexOptions.IgnoreCase)
            ' A Yes/No field is never Null in Jet: an added one is False in every row.
            s = Regex.Replace(s, "^(ALTER\s+TABLE\s+\w+\s+ADD\s+\w+\s+YesNo)$", "$1 DEFAULT 0", RegexOptions.IgnoreCase)

            ' UPDATE a INNER JOIN b ON cond SET b.x = v WHERE w  ->  UPDATE b SET x = v FROM a WHERE cond AND w
            Dim j As Match = Regex.Match(s, "^UPDATE\s+(\w+)\s+INNER\s+JOIN\s+(\w+)\s+ON\s+(.+?)\s+SET\s+(.+?)(?:\s+WHERE\s+(.+?))?\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If j.Success Then
                Dim strTarget As String = Regex.Match(j.Groups(4).Value, "^(\w+)\.").Groups(1).Value
                Dim strOther As String = If(String.Equals(strTarget, j.Groups(1).Value, StringComparison.OrdinalIgnoreCase), j.Groups(2).Value, j.Groups(1).Value)
                Dim strWhere As String = "(" & j.Groups(3).Value & ")"
                If j.Groups(5).Success Then strWhere &= " AND (" & j.Groups(5).Value & ")"
                s = "UPDATE " & strTarget & " SET " & j.Groups(4).Value & " FROM " & strOther & " WHERE " & strWhere
            End If

            ' SQLite takes no table name before a SET target.
            Dim u As Match = Regex.Match(s, "^(UPDATE\s+\w+\s+SET\s+)(.+?)(\s+(?:FROM|WHERE)\s+.*)?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If u.Success Then
                Dim strSet As String = Regex.Replace(u.Groups(2).Value, "(^|,)\s*\w+\.(\w+)\s*=", "$1 $2 =")
                s = u.Groups(1).Value & strSet & u.Groups(3).Value
            End If
            Return s
        End Function
    End Module

End Namespace
