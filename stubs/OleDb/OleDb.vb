' Stand-in for System.Data.OleDb with the Access (ACE OLE DB) engine, which Mono and Linux lack.
' It keeps the names and only the members that the programs call, and hands the work on to SQLite
' through Mono.Data.Sqlite: the .mdb files it opens are SQLite databases. Jet SQL is run as Jet
' runs it: "?" parameters by position, SELECT TOP n, #date# literals, Rnd() and Timer(), and
' updates and deletes through a view of a join, which its CREATE VIEW makes writable.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Public Property ConnectionString As String = ""
        Friend Db As SqliteConnection

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetRnd))
            SqliteFunction.RegisterFunction(GetType(JetTimer))
        End Sub

        ''' <summary>Opens the file named by Data Source, which must exist, as Jet's does.</summary>
        Public Sub Open()
            If Db IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim source As String = Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Replace("\", "/")
            If Not IO.File.Exists(source) Then Throw New IO.FileNotFoundException("Could not find file '" & source & "'.", source)
            Db = New SqliteConnection("Data Source=" & source)
            Db.Open()
        End Sub

        Public Sub Close()
            If Db IsNot Nothing Then Db.Close()
            Db = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Friend Function TotalChanges() As Long
            Using cmd As New SqliteCommand("SELECT total_changes()", Db)
                Return CLng(cmd.ExecuteScalar())
            End Using
        End Function
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        ''' <summary>Jet binds parameters by position, whatever their names.</summary>
        Public Sub AddWithValue(name As String, value As Object)
            Values.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(sql As String, conn As OleDbConnection)
            CommandText = sql
            Connection = conn
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Prepare().ExecuteReader())
        End Function

        ''' <summary>Returns the rows changed, those changed through a view's triggers included.</summary>
        Public Function ExecuteNonQuery() As Integer
            Dim before As Long = Connection.TotalChanges()
            Prepare().ExecuteNonQuery()
            Dim view As Match = Regex.Match(CommandText, "^\s*CREATE\s+VIEW\s+(\w+)\s+AS\s+SELECT\s+(.*?)\s+FROM\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If view.Success Then MakeWritable(view.Groups(1).Value, view.Groups(2).Value, view.Groups(3).Value)
            Return CInt(Connection.TotalChanges() - before)
        End Function

        Private Function Prepare() As SqliteCommand
            Dim cmd As New SqliteCommand(Translate(CommandText), Connection.Db)
            For Each value As Object In Parameters.Values
                cmd.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Return cmd
        End Function

        ''' <summary>Jet's SELECT TOP n and #date# literals in SQLite's words.</summary>
        Private Shared Function Translate(sql As String) As String
            sql = Regex.Replace(sql, "#(\d{4}[-/.]\d{1,2}[-/.]\d{1,2}[^#]*)#",
                                Function(m) "'" & DateTime.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'")
            Dim top As Match = Regex.Match(sql, "^(\s*SELECT\s+)TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
            If top.Success Then sql = top.Groups(1).Value & sql.Substring(top.Length) & " LIMIT " & top.Groups(2).Value
            Return sql
        End Function

        ''' <summary>
        ''' Updates and deletes on the view reach its tables, as in Jet. The first column that the
        ''' view takes from a table is that table's key. An update sets every column of every table;
        ''' a delete removes rows only from the table whose key is not in the join, the many side.
        ''' </summary>
        Private Sub MakeWritable(name As String, columns As String, from As String)
            Dim tables As New List(Of String)
            Dim keys As New Dictionary(Of String, String)
            Dim sets As New Dictionary(Of String, String)
            For Each c As Match In Regex.Matches(columns, "(\w+)\.(\w+)\s+AS\s+\[?(\w+)\]?", RegexOptions.IgnoreCase)
                Dim table As String = c.Groups(1).Value, column As String = c.Groups(2).Value, viewName As String = c.Groups(3).Value
                If Not tables.Contains(table) Then
                    tables.Add(table)
                    keys(table) = column & " = OLD.[" & viewName & "]"
                    sets(table) = ""
                Else
                    sets(table) &= ", "
                End If
                sets(table) &= column & " = NEW.[" & viewName & "]"
            Next
            Dim onClause As String = Regex.Match(from, "\bON\b(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline).Groups(1).Value
            Dim updates As String = "", deletes As String = ""
            For Each table As String In tables
                updates &= String.Format("UPDATE {0} SET {1} WHERE {2}; ", table, sets(table), keys(table))
                Dim key As String = table & "." & keys(table).Split(" "c)(0)
                If onClause.IndexOf(key, StringComparison.OrdinalIgnoreCase) < 0 Then
                    deletes &= String.Format("DELETE FROM {0} WHERE {1}; ", table, keys(table))
                End If
            Next
            For Each trigger As String In {
                    String.Format("CREATE TRIGGER {0}_update INSTEAD OF UPDATE ON {0} BEGIN {1}END", name, updates),
                    String.Format("CREATE TRIGGER {0}_delete INSTEAD OF DELETE ON {0} BEGIN {1}END", name, deletes)}
                Using cmd As New SqliteCommand(trigger, Connection.Db)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly reader As SqliteDataReader

        Friend Sub New(reader As SqliteDataReader)
            Me.reader = reader
        End Sub

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        Public ReadOnly Property FieldCount As Integer
            Get
                Return reader.FieldCount
            End Get
        End Property

        ''' <summary>Columns are found by name, whatever its case, as in Jet.</summary>
        Default Public ReadOnly Property Item(name As String) As Object
            Get
                For i As Integer = 0 To reader.FieldCount - 1
                    If String.Equals(reader.GetName(i), name, StringComparison.OrdinalIgnoreCase) Then Return reader.GetValue(i)
                Next
                Throw New IndexOutOfRangeException(name)
            End Get
        End Property

        Public Sub Close()
            reader.Close()
        End Sub
    End Class

    ''' <summary>Jet's Rnd: a negative argument seeds it, so the same seed gives the same number.</summary>
    <SqliteFunction(Name:="Rnd", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetRnd
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Return CDbl(VBMath.Rnd(CSng(args(0))))
        End Function
    End Class

    ''' <summary>Jet's Timer: the seconds since midnight.</summary>
    <SqliteFunction(Name:="Timer", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class JetTimer
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Return DateAndTime.Timer
        End Function
    End Class

End Namespace
