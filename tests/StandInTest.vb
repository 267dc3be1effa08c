<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs against the SQL Server stand-in that the test command starts. Each test leaves the
''' database as it found it: rows it captured are removed and the capture trigger is enabled again.
''' </summary>
Public MustInherit Class StandInTest
    Implements IDisposable

    Protected Shared ReadOnly ConnStr As String = ConfigurationManager.ConnectionStrings("ConnStr").ConnectionString
    Private ReadOnly lastCapture As Long = CLng(DataHelper.ExecuteScalar("SELECT MAX(ID) FROM CDC_OBRISANO.DBO_Person", ConnStr, Nothing))

    Public Sub Dispose() Implements IDisposable.Dispose
        DataHelper.ExecuteNonQuery("DELETE FROM CDC_OBRISANO.DBO_Person WHERE ID > @id", ConnStr, {New SqlParameter("@id", lastCapture)})
        DataHelper.ExecuteNonQuery("ENABLE TRIGGER CDC_dbo_Person_CDC_OBRISANO ON dbo.Person", ConnStr, Nothing)
    End Sub

    ''' <summary>Adds a person and deletes it as the given login, for the trigger to capture.</summary>
    Protected Shared Sub CapturePerson(login As String, id As Long, firstName As String, lastName As String, email As String, phone As String)
        Dim cs = New SqlConnectionStringBuilder(ConnStr) With {.UserID = login}.ConnectionString
        DataHelper.ExecuteNonQuery("INSERT INTO dbo.Person (ID, FirstName, LastName, EmailAddress, Phone) VALUES (@id, @first, @last, @email, @phone)", cs,
                                   {New SqlParameter("@id", id), New SqlParameter("@first", firstName), New SqlParameter("@last", lastName),
                                    New SqlParameter("@email", email), New SqlParameter("@phone", If(phone, CObj(DBNull.Value)))})
        DataHelper.ExecuteNonQuery("DELETE FROM dbo.Person WHERE ID = @id", cs, {New SqlParameter("@id", id)})
    End Sub

    ''' <summary>A captured row as an earlier day's trigger would have written it.</summary>
    Protected Shared Sub AddCapture(user As String, deletedAt As Date, originalRow As String)
        Call New AdventureWorks2012DataSetTableAdapters.DBO_PersonTableAdapter().Insert(user, deletedAt, "WKS-OLD", user, originalRow)
    End Sub

    Protected Shared Function CaptureCount() As Long
        Return CLng(DataHelper.ExecuteScalar("SELECT COUNT(*) FROM CDC_OBRISANO.DBO_Person", ConnStr, Nothing))
    End Function

    ''' <summary>The viewer as Sub Main makes it, shown.</summary>
    Protected Shared Function OpenViewer() As ViewDeleted
        Dim form As New ViewDeleted(New DVConfiguration())
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Protected Shared Function Part(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Protected Shared Function Groups(form As Form) As List(Of TreeNode)
        Return Part(Of TreeView)(form, "tvNavigacija").Nodes(0).Nodes.Cast(Of TreeNode)().ToList()
    End Function

    Protected Shared Function Leaves(form As Form) As List(Of TreeNode)
        Return Groups(form).SelectMany(Function(g) g.Nodes.Cast(Of TreeNode)()).ToList()
    End Function

    ''' <summary>The grid's rows as "name=value".</summary>
    Protected Shared Function GridLines(form As Form) As String()
        Return Part(Of DataGridView)(form, "dgvKolone").Rows.Cast(Of DataGridViewRow)().
            Select(Function(r) r.Cells(0).Value.ToString() & "=" & r.Cells(1).Value.ToString()).ToArray()
    End Function

    ''' <summary>
    ''' Runs the action; each dialog that it opens is handed to answer once, from a timer, as a
    ''' user would meet it. Returns the dialogs' types.
    ''' </summary>
    Protected Shared Function Answering(answer As Action(Of Form), action As Action) As List(Of Type)
        Dim seen As New List(Of Form)
        Using timer As New Timer With {.Interval = 300}
            AddHandler timer.Tick, Sub()
                                       For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) Not TypeOf f Is ViewDeleted AndAlso Not seen.Contains(f)).ToList()
                                           seen.Add(dialog)
                                           answer(dialog)
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return seen.Select(Function(f) f.GetType()).ToList()
    End Function

    Protected Shared Sub CloseDialog(dialog As Form)
        dialog.Close()
    End Sub

End Class
