Imports System.Data.SqlClient

''' <summary>
''' Runs the viewer's SQL on the database that the connection string names. Each call opens and
''' closes its own connection; params may be Nothing.
''' </summary>
Public Module DataHelper

    Public Function GetTable(sql As String, connString As String, params As SqlParameter()) As DataTable
        Return Run(sql, connString, params,
                   Function(cmd)
                       Dim table As New DataTable()
                       Using adapter As New SqlDataAdapter(cmd)
                           adapter.Fill(table)
                       End Using
                       Return table
                   End Function)
    End Function

    Public Function ExecuteScalar(sql As String, connString As String, params As SqlParameter()) As Object
        Return Run(sql, connString, params, Function(cmd) cmd.ExecuteScalar())
    End Function

    Public Function ExecuteNonQuery(sql As String, connString As String, params As SqlParameter()) As Integer
        Return Run(sql, connString, params, Function(cmd) cmd.ExecuteNonQuery())
    End Function

    ''' <summary>
    ''' The parameters of FillTables' filter: @UserEmpty and @SlogEmpty are 1 where that filter is
    ''' empty, so its condition passes every row.
    ''' </summary>
    Public Function GetParams(user As String, slog As String) As SqlParameter()
        Return {New SqlParameter("@user", user),
                New SqlParameter("@slog", slog),
                New SqlParameter("@UserEmpty", CObj(If(String.IsNullOrEmpty(user), 1, 0))),
                New SqlParameter("@SlogEmpty", CObj(If(String.IsNullOrEmpty(slog), 1, 0)))}
    End Function

    ''' <summary>
    ''' The MS_Description texts of the table's columns, as COLUMN_NAME and COL_DES.
    ''' </summary>
    Public Function GetColumnFriendlyName(schema As String, table As String, connString As String) As DataTable
        Dim stm As XElement = <a>SELECT CAST(objname AS nvarchar(128)) COLUMN_NAME, CAST(value AS nvarchar(max)) COL_DES FROM fn_listextendedproperty('MS_Description', 'SCHEMA', @schema, 'TABLE', @table, 'COLUMN', NULL)</a>
        Return GetTable(stm.Value, connString, {New SqlParameter("@schema", schema), New SqlParameter("@table", table)})
    End Function

    Private Function Run(Of T)(sql As String, connString As String, params As SqlParameter(), work As Func(Of SqlCommand, T)) As T
        Using conn As New SqlConnection(connString), cmd As New SqlCommand(sql, conn)
            If params IsNot Nothing Then cmd.Parameters.AddRange(params)
            conn.Open()
            Return work(cmd)
        End Using
    End Function

End Module
