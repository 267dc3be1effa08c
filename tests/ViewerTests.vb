Imports System.Diagnostics
Imports System.IO

Public Class ViewerTests
    Inherits StandInTest

    ''' <summary>
    ''' Expected grid lines for the sample person with ID 5, in "description=value" form, reused
    ''' where a test selects or filters down to that row.
    ''' </summary>
    Private Shared ReadOnly Gail As String() = {"Person ID=5", "First name=Gail", "Last name=Erickson", "E-mail address=gail0@adventure-works.com"}

    ' Each group reads "dd.MM.yyyy. (n)" over its n rows, and the dates run newest first.
    Private Shared Sub AssertGroupsCountTheirRows(form As Form)
        Dim dates As New List(Of Date)
        For Each g In Groups(form)
            ' "dd.MM.yyyy." is 11 characters, so for "10.01.2025. (1)" the prefix is "10.01.2025."
            ' and the rest must be exactly " (" plus the node count plus ")".
            Assert.Equal(g.Text.Substring(0, 11) & " (" & g.Nodes.Count & ")", g.Text)
            dates.Add(Date.ParseExact(g.Text.Substring(0, 11), "dd.MM.yyyy.", Nothing))
        Next
        ' Comparing the list with its descending sort fails as soon as any group is older than the
        ' one after it.
        Assert.Equal(dates.OrderByDescending(Function(d) d), dates)
    End Sub

    ''' <summary>
    ''' Accepts the filter dialog with the given user and content text and closes any other dialog
    ''' opened by the click; when a list is passed, the type of each opened dialog is added to it.
    ''' </summary>
    Private Shared Sub Filter(form As Form, user As String, content As String, Optional dialogs As List(Of Type) = Nothing)
        Dim opened = Answering(Sub(dialog)
                                   If TypeOf dialog Is frmFilter Then
                                       Part(Of TextBox)(dialog, "txtUser").Text = user
                                       Part(Of TextBox)(dialog, "txtSlog").Text = content
                                       ' Setting DialogResult on a modal form closes it and hands
                                       ' OK back to the code that showed it.
                                       dialog.DialogResult = DialogResult.OK
                                   Else
                                       dialog.Close()
                                   End If
                               End Sub, Sub() Part(Of Button)(form, "tbFilter").PerformClick())
        If dialogs IsNot Nothing Then dialogs.AddRange(opened)
    End Sub

    <Fact>
    Public Sub Start_ShowsRootDateGroupsNewestFirstAndSelectsFirstRow()
        ' Both 5 June 2024 captures fall into one group, "05.06.2024. (2)", while the January
        ' capture gets its own group.
        AddCapture("archivist", #6/5/2024 10:15:00 AM#, "<D ID=""91"" FirstName=""Old""/>")
        AddCapture("archivist", #6/5/2024 4:40:00 PM#, "<D ID=""92"" FirstName=""Older""/>")
        AddCapture("archivist", #1/10/2025 9:00:00 AM#, "<D ID=""93"" FirstName=""New""/>")
        Using form = OpenViewer()
            Dim tree = Part(Of TreeView)(form, "tvNavigacija")
            Assert.Equal("dbo.Person - " & ConfigurationManager.AppSettings("MainText"), tree.Nodes(0).Text)
            Dim texts = Groups(form).Select(Function(g) g.Text).ToList()
            ' The newest group is today's; only its date prefix is checked, since this test does
            ' not fix its row count.
            Assert.StartsWith(Date.Today.ToString("dd.MM.yyyy. ("), texts(0))
            Assert.Equal({"10.01.2025. (1)", "05.06.2024. (2)"}, texts.Skip(1))
            AssertGroupsCountTheirRows(form)
            Assert.Same(Groups(form)(0).Nodes(0), tree.SelectedNode)
            Assert.Contains("Person ID=7", GridLines(form))
        End Using
    End Sub

    <Fact>
    Public Sub Status_ReadsTheTriggerStateFromSysTriggers()
        Using form = OpenViewer()
            Assert.Equal("STARTED", Part(Of Label)(form, "lblInfo").Text)
        End Using
        ' The trigger is disabled straight in SQL and a fresh viewer is opened, so the label
        ' reflects the state read when the form opens.
        DataHelper.ExecuteNonQuery("DISABLE TRIGGER CDC_dbo_Person_CDC_OBRISANO ON dbo.Person", ConnStr, Nothing)
        Using form = OpenViewer()
            Assert.Equal("STOPED", Part(Of Label)(form, "lblInfo").Text)
        End Using
    End Sub

    <Fact>
    Public Sub SelectingARow_ShowsItsColumnsUnderTheirDescriptionsOrNames()
        CapturePerson("viewer", 201, "Ana", "Horvat", "ana@example.com", "01-555-0100")
        Using form = OpenViewer()
            ' Phone has no description, so it keeps its name.
            Assert.Equal({"Person ID=201", "First name=Ana", "Last name=Horvat", "E-mail address=ana@example.com", "Phone=01-555-0100"}, GridLines(form))
            ' The leaf text ends with " ID=2" while the grid shows "Person ID=5", so the ID a leaf
            ' carries is not the person's ID.
            Part(Of TreeView)(form, "tvNavigacija").SelectedNode = Leaves(form).Single(Function(n) n.Text.EndsWith(" ID=2"))
            Assert.Equal(Gail, GridLines(form))
        End Using
    End Sub

    <Fact>
    Public Sub Filter_ByUserAndByContent_KeepsOnlyMatchingRows()
        CapturePerson("auditor", 202, "Ivo", "Kovac", "ivo@example.com", Nothing)
        Using form = OpenViewer()
            ' The unfiltered leaf count, used below to show that the last filter leaves every row
            ' in place.
            Dim all = Leaves(form).Count
            Filter(form, "audit", "")
            ' A leaf's text starts with the capturing user, up to the first space.
            Assert.Equal({"auditor"}, Leaves(form).Select(Function(n) n.Text.Split(" "c)(0)))
            Assert.Equal("FILTERED", Part(Of Label)(form, "lblFilter").Text)

            ' An empty user with content "Erickson" matches on the captured row's content alone.
            Filter(form, "", "Erickson")
            Assert.Single(Leaves(form))
            Assert.Equal(Gail, GridLines(form))
            AssertGroupsCountTheirRows(form)

            ' Both filters at once: Gail was not deleted by auditor.
            Dim dialogs As New List(Of Type)
            ' No row matches both filters; a second dialog follows the filter dialog and is
            ' closed, after which all rows show again and the filter label is cleared.
            Filter(form, "auditor", "Erickson", dialogs)
            Assert.Equal(2, dialogs.Count)
            Assert.Equal(all, Leaves(form).Count)
            Assert.Equal(String.Empty, Part(Of Label)(form, "lblFilter").Text)
        End Using
    End Sub

    <Fact>
    Public Sub StatusButton_StopsAndStartsTheCapture()
        Using form = OpenViewer()
            Dim button = Part(Of Button)(form, "tbPromjenaStatusa")
            Dim status = Part(Of Label)(form, "lblInfo")
            Answering(AddressOf CloseDialog, AddressOf button.PerformClick)
            Assert.Equal("STOPED", status.Text)
            ' While the capture is stopped, deleting another person must not add a captured row.
            Dim before = CaptureCount()
            CapturePerson("viewer", 203, "Eva", "Babic", "eva@example.com", Nothing)
            Assert.Equal(before, CaptureCount())

            Answering(AddressOf CloseDialog, AddressOf button.PerformClick)
            Assert.Equal("STARTED", status.Text)
            CapturePerson("viewer", 204, "Eva", "Babic", "eva@example.com", Nothing)
            ' Once restarted, the next capture adds exactly one row.
            Assert.Equal(before + 1, CaptureCount())
        End Using
    End Sub

    <Fact>
    Public Sub Print_PagesHoldEveryRowWithFriendlyNames()
        For i = 1 To 12
            ' Twelve rows from one date, e.g. i = 12 gives ID 412, FirstName "P12" and Phone
            ' "555-0412", enough to overflow a single page.
            AddCapture("printer", #3/2/2025 11:00:00 AM#, "<D ID=""" & (400 + i) & """ FirstName=""P" & i & """ Phone=""555-04" & i & """/>")
        Next
        ' IDs are read after the inserts so each printed row can be checked as "ID=n".
        Dim ids = DataHelper.GetTable("SELECT ID FROM CDC_OBRISANO.DBO_Person", ConnStr, Nothing).Rows.Cast(Of DataRow)().Select(Function(r) "ID=" & r(0).ToString()).ToList()
        Dim pdfDir = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        ' One second of slack lets a PDF stamped within the same second as the click still count
        ' as new.
        Dim started = Date.Now.AddSeconds(-1)
        Using form = OpenViewer()
            ' The preview's print button, clicked.
            Answering(Sub(dialog)
                          If TypeOf dialog Is frmPrint Then
                              Dim bar = dialog.Controls.OfType(Of ToolBar)().Single()
                              ' ToolBar has no public click method, so its protected OnButtonClick
                              ' is invoked by reflection with the button whose Tag is 0.
                              GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                  Invoke(bar, {New ToolBarButtonClickEventArgs(bar.Buttons.Cast(Of ToolBarButton)().Single(Function(b) Equals(b.Tag, 0)))})
                              dialog.Close()
                          End If
                      End Sub, Sub() Part(Of Button)(form, "tbPrint").PerformClick())
        End Using
        ' The PDF that cups-pdf writes for the job, once its size holds still.
        Dim pdf As FileInfo = Nothing
        Dim size = -1L
        ' Polls every 500 ms for up to 30 seconds; a non-empty file whose length is the same on
        ' two polls in a row is taken as finished, and -1 means no file was seen yet.
        For wait = 1 To 60
            Threading.Thread.Sleep(500)
            pdf = If(Directory.Exists(pdfDir), New DirectoryInfo(pdfDir).GetFiles("*.pdf").FirstOrDefault(Function(f) f.LastWriteTime >= started), Nothing)
            If pdf IsNot Nothing AndAlso pdf.Length > 0 AndAlso pdf.Length = size Then Exit For
            size = If(pdf Is Nothing, -1L, pdf.Length)
        Next
        Assert.NotNull(pdf)
        ' With "-" as its output, pdftotext writes the text to standard output, which is read to
        ' the end.
        Dim text = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf.FullName & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
        ' Pages are separated by form feeds (character 12); blank pieces are dropped before
        ' counting.
        Dim pages = text.Split(ChrW(12)).Where(Function(p) p.Trim().Length > 0).ToList()
        Assert.True(pages.Count > 1, "rows that don't fit on one page go on the next")
        ' The trailing space keeps "ID=1" from being satisfied by "ID=10".
        Assert.All(ids, Sub(id) Assert.Contains(id & " ", text))
        Assert.Contains("First name: P12", text)
        Assert.Contains("Phone: 555-0412", text)
        ' Gail's row is printed too, so rows outside this test's twelve are part of the print job.
        Assert.Contains("E-mail address: gail0@adventure-works.com", text)
    End Sub

    <Fact>
    Public Sub TreeMenu_ExpandsAndCollapsesAllGroups()
        AddCapture("archivist", #6/5/2024 10:15:00 AM#, "<D ID=""91""/>")
        Using form = OpenViewer()
            Dim tree = Part(Of TreeView)(form, "tvNavigacija")
            tree.ContextMenuStrip.Items("mnuExapnd").PerformClick()
            Assert.All(Groups(form), Sub(g) Assert.True(g.IsExpanded))
            ' Expanding all groups also selects the first group.
            Assert.Same(Groups(form)(0), tree.SelectedNode)
            tree.ContextMenuStrip.Items("mnuColapse").PerformClick()
            Assert.All(Groups(form), Sub(g) Assert.False(g.IsExpanded))
        End Using
    End Sub

    <Theory>
    <InlineData("btnIzradi")>
    <InlineData("btnOdustani")>
    Public Sub BottomButtons_CloseTheViewer(name As String)
        ' No Using block, since the button is expected to dispose the form itself, which
        ' IsDisposed then confirms.
        Dim form = OpenViewer()
        Part(Of Button)(form, name).PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

End Class
