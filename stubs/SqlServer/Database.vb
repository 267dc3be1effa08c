' stubs/SqlServer: a stand-in for Microsoft SQL Server (see Program.vb). This part runs the T-SQL
' that the project sends on an in-memory SQLite database, rewritten into SQLite's dialect. Each
' schema is an attached database (Person.sql), so schema.table and [schema].[table] stay as written.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>
''' What one statement gave: its columns and rows when it returns a result set, else the number of
''' rows it changed (-1 for none); or the message of the error that stopped the batch.
''' </summary>
Public Class StatementResult
    Public Columns As String()
    Public ReadOnly Rows As New List(Of Object())
    Public Count As Integer = -1
    Public Command As UShort
    Public ErrorMessage As String
End Class

Public Class Database

    ' The T-SQL that the project sends, and its SQLite form.
    Private Shared ReadOnly Rewrites As String(,) = {
        {"CONVERT\s*\(\s*varchar\s*\(\s*\d+\s*\)\s*,\s*([\w\[\]]+)\s*,\s*102\s*\)", "strftime('%Y.%m.%d', $1)"},
        {"\bAS\s+n?varchar\s*\(\s*(?:\d+|max)\s*\)", "AS TEXT"},
        {"('(?:[^']|'')*')\s*\+", "$1 ||"},
        {"\+(\s*'(?:[^']|'')*')", "||$1"},
        {"\bSCOPE_IDENTITY\s*\(\s*\)", "last_insert_rowid()"},
        {"\bfn_listextendedproperty\s*\(\s*('[^']*')\s*,\s*'SCHEMA'\s*,\s*([^,]+?)\s*,\s*'TABLE'\s*,\s*([^,]+?)\s*,\s*'COLUMN'\s*,\s*NULL\s*\)",
         "(SELECT objname, value FROM sys.extended_properties WHERE name = $1 AND schema_name = $2 AND table_name = $3)"}}

    Private Shared ReadOnly TriggerStatement As New Regex("^(ENABLE|DISABLE)\s+TRIGGER\s+(\w+)\s+ON\s+\S+$", RegexOptions.IgnoreCase)

    ' The login and client host of the batch that runs now; SUSER_SNAME() and HOST_NAME() give them.
    Friend Shared CurrentLogin As String
    Friend Shared CurrentHost As String

    Private ReadOnly conn As New SqliteConnection("Data Source=:memory:")

    Public Sub New(scriptPath As String)
        SqliteFunction.RegisterFunction(GetType(SuserSname))
        SqliteFunction.RegisterFunction(GetType(HostName))
        conn.Open()
        CurrentLogin = "sa"
        CurrentHost = Environment.MachineName
        Using cmd As New SqliteCommand(File.ReadAllText(scriptPath), conn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Runs each statement of the batch in turn, as the given login from the given host, until one fails.
    ''' </summary>
    Public Function Execute(sql As String, params As IDictionary(Of String, Object), login As String, host As String) As List(Of StatementResult)
        Dim results As New List(Of StatementResult)
        SyncLock conn
            CurrentLogin = login
            CurrentHost = host
            For Each statement In SplitStatements(sql)
                Try
                    results.Add(Run(statement, params))
                Catch ex As Exception
                    results.Add(New StatementResult With {.ErrorMessage = ex.Message})
                    Exit For
                End Try
            Next
        End SyncLock
        Return results
    End Function

    ' The statements of a batch: split on the semicolons outside string literals.
    Private Shared Function SplitStatements(sql As String) As IEnumerable(Of String)
        Return Regex.Split(sql, ";(?=(?:[^']*'[^']*')*[^']*$)").Select(Function(s) s.Trim()).Where(Function(s) s.Length > 0)
    End Function

    Private Function Run(statement As String, params As IDictionary(Of String, Object)) As StatementResult
        Dim trigger = TriggerStatement.Match(statement)
        If trigger.Success Then Return SetTrigger(trigger.Groups(2).Value, trigger.Groups(1).Value.ToUpperInvariant() = "DISABLE")

        Dim sql = statement
        For i = 0 To Rewrites.GetLength(0) - 1
            sql = Regex.Replace(sql, Rewrites(i, 0), Rewrites(i, 1), RegexOptions.IgnoreCase)
        Next
        Using cmd As New SqliteCommand(sql, conn)
            For Each p In params
                cmd.Parameters.AddWithValue(p.Key, ToSqlite(p.Value))
            Next
            Using reader = cmd.ExecuteReader()
                Dim result As New StatementResult With {.Command = CommandCode(statement)}
                If reader.FieldCount = 0 Then
                    result.Count = reader.RecordsAffected
                    Return result
                End If
                result.Columns = Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader.GetName(i)).ToArray()
                Do While reader.Read()
                    Dim values(reader.FieldCount - 1) As Object
                    reader.GetValues(values)
                    result.Rows.Add(values)
                Loop
                result.Count = result.Rows.Count
                result.Command = &HC1
                Return result
            End Using
        End Using
    End Function

    ''' <summary>
    ''' ENABLE or DISABLE TRIGGER: sets is_disabled in sys.triggers, which the trigger's WHEN reads.
    ''' </summary>
    Private Function SetTrigger(name As String, disable As Boolean) As StatementResult
        Using cmd As New SqliteCommand("UPDATE sys.triggers SET is_disabled = @disabled WHERE name = @name", conn)
            cmd.Parameters.AddWithValue("@disabled", If(disable, 1, 0))
            cmd.Parameters.AddWithValue("@name", name)
            If cmd.ExecuteNonQuery() = 0 Then
                Throw New InvalidOperationException("Cannot find the object """ & name & """ because it does not exist or you do not have permissions.")
            End If
        End Using
        Return New StatementResult()
    End Function

    ''' <summary>
    ''' Dates are kept as text in the form that strftime writes; bits as 0 and 1.
    ''' </summary>
    Private Shared Function ToSqlite(value As Object) As Object
        If TypeOf value Is Date Then Return CDate(value).ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
        If TypeOf value Is Boolean Then Return If(CBool(value), 1, 0)
        Return value
    End Function

    ' The CurCmd of the statement's DONE token: SqlClient counts rows affected for all but SELECT.
    Private Shared Function CommandCode(statement As String) As UShort
        Select Case statement.Split({" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, 2)(0).ToUpperInvariant()
            Case "INSERT" : Return &HC3
            Case "DELETE" : Return &HC4
            Case "UPDATE" : Return &HC5
            Case Else : Return 0
        End Select
    End Function

End Class

<SqliteFunction(Name:="SUSER_SNAME", Arguments:=0, FuncType:=FunctionType.Scalar)>
Public Class SuserSname
    Inherits SqliteFunction

    Public Overrides Function Invoke(args As Object()) As Object
        Return Database.CurrentLogin
    End Function
End Class

<SqliteFunction(Name:="HOST_NAME", Arguments:=0, FuncType:=FunctionType.Scalar)>
Public Class HostName
    Inherits SqliteFunction

    Public Overrides Function Invoke(args As Object()) As Object
        Return Database.CurrentHost
    End Function
End Class
