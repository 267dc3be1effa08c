''' <summary>
''' The typed DataSet that DBO_PersonTableAdapter fills and updates: the capture table DBO_Person.
''' </summary>
Public Class AdventureWorks2012DataSet
    Inherits DataSet

    Public Sub New()
        DataSetName = "AdventureWorks2012DataSet"
        ' The DataSet holds this single table, so the capture table's columns are the only schema
        ' that it carries.
        Tables.Add(New DBO_PersonDataTable())
    End Sub

    Public Class DBO_PersonDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("DBO_Person")
            ' Each column name matches a column of the capture table, and ORIGINAL_ROW holds the
            ' deleted row as text. frmPrint parses that text as an XML element with one attribute
            ' per column.
            Columns.Add("ID", GetType(Long))
            Columns.Add("APP_USER", GetType(String))
            Columns.Add("DATETIME_WHEN_DELETE", GetType(Date))
            Columns.Add("WKS_NAME", GetType(String))
            Columns.Add("DB_USER_NAME", GetType(String))
            Columns.Add("ORIGINAL_ROW", GetType(String))
        End Sub
    End Class

End Class
