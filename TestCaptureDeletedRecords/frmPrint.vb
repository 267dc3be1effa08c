Imports System.Drawing.Printing

''' <summary>
''' The print preview of the deleted rows of dvc's table, newest first: each row's ID, user, time
''' and workstation, then a line per column of ORIGINAL_ROW under its friendly name, or its raw
''' name where the description table has none. Its print button prints to the machine's printer.
''' </summary>
Public Class frmPrint
    Inherits PrintPreviewDialog

    Private ReadOnly reportLines As New List(Of String)
    Private ReadOnly reportFont As New Font("Arial", 10)
    Private nextLine As Integer

    Public Sub New(dvc As DVConfiguration, opisTable As DataTable)
        Dim stm As XElement = <a>SELECT ID,APP_USER,DATETIME_WHEN_DELETE,WKS_NAME,CAST(ORIGINAL_ROW as nvarchar(max)) ORIGINAL_ROW FROM <%= dvc.mainDelSchemaName %>.<%= dvc.mainTableName.Replace(".", "_") %> ORDER BY ID DESC</a>
        For Each row As DataRow In DataHelper.GetTable(stm.Value, dvc.myConnString, Nothing).Rows
            reportLines.Add("ID=" & row("ID").ToString() & "   " & row("APP_USER").ToString().Trim() & "   " &
                            CDate(row("DATETIME_WHEN_DELETE")).ToString("dd.MM.yyyy. HH:mm:ss") & "   " & row("WKS_NAME").ToString().Trim())
            For Each at In XElement.Parse(row("ORIGINAL_ROW").ToString()).Attributes()
                Dim opis = (From o In opisTable Where o("COLUMN_NAME").ToString().Trim().Equals(at.Name.ToString())).FirstOrDefault()
                Dim naziv = If(opis Is Nothing, String.Empty, opis("COL_DES").ToString().Trim())
                reportLines.Add("      " & If(naziv.Equals(String.Empty), at.Name.ToString(), naziv) & ": " & at.Value.Trim())
            Next
            reportLines.Add(String.Empty)
        Next
        ClientSize = New Size(600, 700)
        Document = New PrintDocument()
        AddHandler Document.BeginPrint, Sub() nextLine = 0
        AddHandler Document.PrintPage, AddressOf PrintPage
        ' Mono's preview has a ToolBar whose print button (tag 0) does nothing of itself.
        For Each bar In Controls.OfType(Of ToolBar)()
            AddHandler bar.ButtonClick, Sub(sender, e) If Equals(e.Button.Tag, 0) Then PrintToPrinter()
        Next
    End Sub

    ''' <summary>
    ''' Prints the report to the default printer; the preview's own controller only draws pages.
    ''' </summary>
    Private Sub PrintToPrinter()
        Dim preview = Document.PrintController
        Document.PrintController = New StandardPrintController()
        Try
            Document.Print()
        Finally
            Document.PrintController = preview
        End Try
    End Sub

    ''' <summary>
    ''' Draws the lines that fit between the margins and asks for another page while lines remain.
    ''' It draws in points, the margins' hundredths of an inch times 0.72: Mono's printer output
    ''' takes the default unit as points and would lose the page's last lines.
    ''' </summary>
    Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
        e.Graphics.PageUnit = GraphicsUnit.Point
        Dim lineHeight = reportFont.GetHeight(e.Graphics)
        Dim y = e.MarginBounds.Top * 0.72F
        Do While nextLine < reportLines.Count AndAlso y + lineHeight <= e.MarginBounds.Bottom * 0.72F
            e.Graphics.DrawString(reportLines(nextLine), reportFont, Brushes.Black, e.MarginBounds.Left * 0.72F, y)
            y += lineHeight
            nextLine += 1
        Loop
        e.HasMorePages = nextLine < reportLines.Count
    End Sub

End Class
