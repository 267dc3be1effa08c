Imports TestCaptureDeletedRecords.AdventureWorks2012DataSetTableAdapters

Public Class TableAdapterTests
    Inherits StandInTest

    ''' <summary>
    ''' Returns the one row whose APP_USER is "adapter", or Nothing once it is deleted;
    ''' SingleOrDefault throws if two such rows exist, so the test keeps only one at a time.
    ''' </summary>
    Private Shared Function Row(adapter As DBO_PersonTableAdapter) As DataRow
        Return adapter.GetData().Rows.Cast(Of DataRow)().SingleOrDefault(Function(r) r("APP_USER").Equals("adapter"))
    End Function

    <Fact>
    Public Sub TableAdapter_InsertsReadsUpdatesAndDeletesCapturedRows()
        Dim adapter As New DBO_PersonTableAdapter()
        Dim deletedAt = #3/1/2025 8:30:15 AM#
        Assert.Equal(1, adapter.Insert("adapter", deletedAt, "WKS1", "dbuser", "<D ID=""300""/>"))
        Dim inserted = Row(adapter)
        Assert.Equal(deletedAt, inserted("DATETIME_WHEN_DELETE"))
        Assert.Equal("<D ID=""300""/>", inserted("ORIGINAL_ROW"))
        ' The key is kept because the value-based update and the delete both find the row by ID.
        Dim id = CLng(inserted("ID"))

        ' Fill, then Update of the changed table.
        Dim table As New AdventureWorks2012DataSet.DBO_PersonDataTable()
        Assert.Equal(CInt(CaptureCount()), adapter.Fill(table))
        ' Editing the column marks only this row as modified, so Update sends one statement and
        ' reports 1.
        table.Rows.Cast(Of DataRow)().Single(Function(r) CLng(r("ID")) = id)("WKS_NAME") = "WKS2"
        Assert.Equal(1, adapter.Update(table))
        Assert.Equal("WKS2", Row(adapter)("WKS_NAME"))

        ' Update by values; the old values must match.
        Assert.Equal(0, adapter.Update("adapter", deletedAt, "WKS3", "dbuser", Nothing, id, "adapter", deletedAt, "WKS1", "dbuser"))
        Assert.Equal(1, adapter.Update("adapter", deletedAt, "WKS3", "dbuser", Nothing, id, "adapter", deletedAt, "WKS2", "dbuser"))
        Assert.Equal("WKS3", Row(adapter)("WKS_NAME"))
        Assert.Equal(DBNull.Value, Row(adapter)("ORIGINAL_ROW"))

        Assert.Equal(1, adapter.Delete(id, "adapter", deletedAt, "WKS3", "dbuser"))
        Assert.Null(Row(adapter))
    End Sub

End Class
