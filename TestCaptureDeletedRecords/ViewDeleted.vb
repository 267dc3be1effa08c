' Shows deleted rows recorded in a capture table for one main table, and lets the user switch a
' trigger on that main table on or off. The constructor stores the DVConfiguration, loads the
' tables through FillTables and reads the trigger's is_disabled flag; Load then builds a
' three-level tree with MyDataBind: a root, one group per deletion day, and one leaf per deleted
' row. Selecting a leaf makes BindRightSide parse that row's stored XML into a grid of names and
' values, replacing column names with their descriptions. The filter dialog refills the tables and
' rebuilds the tree, while the isDisabled field, set by SetStatus and the toggle click, chooses
' the start or stop icon that btn_Paint draws.
Imports TestCaptureDeletedRecords.DataHelper
Imports System.IO

Public Class ViewDeleted

    ' DataViewConfig is required for this form to work properly
    Private dvc As DVConfiguration = Nothing
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal wDvc As DVConfiguration)
        ' Me.New runs InitializeComponent first, so the controls exist before FillTables and
        ' SetStatus touch them.
        Me.New()

        Try
            dvc = wDvc
            ' Empty filters and all three flags load the column descriptions, the per-day counts
            ' and every captured row.
            FillTables(String.Empty, String.Empty, True, True, True)

            ' The trigger name is built as CDC_ followed by the table name with dots turned into
            ' underscores, then the capture schema name, matching the names used by the enable and
            ' disable statements.
            Dim stm As XElement = <a>SELECT is_Disabled FROM sys.triggers WHERE name ='CDC_<%= dvc.mainTableName.Replace(".", "_") %>_<%= dvc.mainDelSchemaName %>'</a>
            Dim status = DataHelper.ExecuteScalar(stm.Value, dvc.myConnString, Nothing)

            SetStatus(status)
        Catch ex As Exception
            ' Any failure while loading or reading the status leaves the label showing the unknown
            ' state; the tables that loaded before the failure stay as they are.
            lblInfo.Text = "UNKNOWEN"
        End Try
    End Sub

    ''' <summary>
    ''' Each flag refreshes one table: saOpisom the column descriptions, saDatumima the counts per
    ''' day, and saMesom the captured rows. Both row queries use the same user and slog values, so
    ''' each day's count matches the number of leaves MyDataBind puts under that day. The function
    ''' always returns True.
    ''' </summary>
    Private Function FillTables(user As String, slog As String, saOpisom As Boolean, saDatumima As Boolean, saMesom As Boolean) As Boolean

        If (saMesom) Then
            ' The capture table is named after the main table with dots replaced by underscores,
            ' so dbo.Orders is read from <capture schema>.dbo_Orders. The WHERE clause lets
            ' @UserEmpty or @SlogEmpty equal to 1 match every row; otherwise it does a substring
            ' search. ORIGINAL_ROW is cast to nvarchar(max) so LIKE can search its text. Column DB
            ' uses CONVERT style 102 (yyyy.mm.dd), the same text as DD in the day query, which is
            ' what MyDataBind matches on.
            Me.DVDeletedTable = DataHelper.GetTable(<a>SELECT ID,APP_USER,WKS_NAME,DATETIME_WHEN_DELETE,Convert(varchar(10),DATETIME_WHEN_DELETE,102) DB,CAST(ORIGINAL_ROW as nvarchar(max)) ORIGINAL_ROW FROM <%= dvc.mainDelSchemaName %>.<%= dvc.mainTableName.Replace(".", "_") %>
        WHERE  ( 1=@UserEmpty OR APP_USER LIKE '%' +  @user + '%') AND (1=@SlogEmpty OR CAST(ORIGINAL_ROW AS NVARCHAR(MAX)) LIKE '%' + @slog + '%')
        ORDER BY ID DESC</a>.Value, dvc.myConnString, DataHelper.GetParams(user, slog))
        End If

        If (saDatumima) Then
            Me.DvDatumskaTablica = DataHelper.GetTable(<a>SELECT
	COUNT(*) BROJ
	,CONVERT(VARCHAR(10), DATETIME_WHEN_DELETE, 102) DD
  FROM <%= dvc.mainDelSchemaName %>.<%= dvc.mainTableName.Replace(".", "_") %> 
        WHERE  ( 1=@UserEmpty OR APP_USER LIKE '%' +  @user + '%') AND (1=@SlogEmpty OR CAST(ORIGINAL_ROW AS NVARCHAR(MAX)) LIKE '%' + @slog + '%')                                                  
GROUP BY CONVERT(VARCHAR(10), DATETIME_WHEN_DELETE, 102)
ORDER BY CONVERT(VARCHAR(10), DATETIME_WHEN_DELETE, 102) DESC
</a>.Value, dvc.myConnString, DataHelper.GetParams(user, slog))
        End If

        If (saOpisom) Then
            ' mainTableName must contain a dot: the part before it is passed as the schema and the
            ' part after it as the table.
            Me.OpisDataTable = DataHelper.GetColumnFriendlyName(dvc.mainTableName.Split("."c)(0), dvc.mainTableName.Split("."c)(1), dvc.myConnString)
        End If
        Return True
    End Function

    Private Sub ViewDeleted_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        btnIzradi.Enabled = True
        btnOdustani.Enabled = True
        pnlRightBottom.Enabled = True

        ' The root context menu is attached both to the tree and to its panel, so right-clicking
        ' empty space also offers collapse and expand.
        tvNavigacija.ContextMenuStrip = ctxRoot
        mainSplitterContainer.Panel1.ContextMenuStrip = ctxRoot


        Dim assem As [Reflection].Assembly = [Reflection].Assembly.GetExecutingAssembly()
        Dim myImages = New ImageList()
        ' The image indexes are set by this order: 0 for root, 1 for day groups and 2 for leaves,
        ' which are the indexes DodajRootNode and MyDataBind assign. Resource names are prefixed
        ' with the assembly name.
        myImages.Images.Add(Image.FromStream(assem.GetManifestResourceStream(assem.GetName().Name & ".root.bmp")))
        myImages.Images.Add(Image.FromStream(assem.GetManifestResourceStream(assem.GetName().Name & ".container.bmp")))
        myImages.Images.Add(Image.FromStream(assem.GetManifestResourceStream(assem.GetName().Name & ".leaf.bmp")))

        tvNavigacija.ImageList = myImages
        tvNavigacija.ImageIndex = 0
        tvNavigacija.SelectedImageIndex = -1
        ' Each of these buttons gets its icon drawn at paint time by btn_Paint, which chooses the
        ' image from the button's name.
        AddHandler btnIzradi.Paint, AddressOf btn_Paint
        AddHandler tbPrint.Paint, AddressOf btn_Paint
        AddHandler btnOdustani.Paint, AddressOf btn_Paint
        AddHandler tbPromjenaStatusa.Paint, AddressOf btn_Paint
        AddHandler tbFilter.Paint, AddressOf btn_Paint

        ' Builds the tree from the tables the constructor loaded; selecting the first leaf fills
        ' the grid.
        MyDataBind(Me.DvDatumskaTablica, Me.DVDeletedTable)
    End Sub

    Private Sub DodajRootNode()
        Dim nodeRoot As TreeNode = New TreeNode(dvc.mainTableName + " - " + dvc.mainText, 0, 0)
        nodeRoot.SelectedImageIndex = 0
        nodeRoot.ImageIndex = 0
        tvNavigacija.Nodes.Add(nodeRoot)
    End Sub

    Private Sub tvNavigacija_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvNavigacija.AfterSelect
        ' GetNodeCount(True) counts every node, so a tree holding only the root (no deletions)
        ' keeps the detail area disabled.
        If (tvNavigacija.GetNodeCount(True) > 1) Then
            EnableRightSide()
        Else
            DisableRightSide()
        End If
        tvNavigacija.Focus()

        If (tvNavigacija.SelectedNode IsNot Nothing) Then
            BindRightSide()
        End If

    End Sub

    Private Sub BindRightSide()

        ' Selecting a day group does nothing, so the grid keeps whatever the last leaf showed.
        If (IsGroup(tvNavigacija)) Then
        ElseIf (IsLeaf(tvNavigacija)) Then

            EnableRightSide()
            Dim selectedNode = tvNavigacija.SelectedNode
            ' The leaf's Tag holds the ID set in MyDataBind, which is used to find its captured
            ' row in DVDeletedTable.
            Dim id As Integer = CInt(selectedNode.Tag)


            Dim xmlRecord As String = (From record In DVDeletedTable Where CInt(record("ID")).Equals(id)).ElementAtOrDefault(0)("ORIGINAL_ROW").ToString().Trim()

            Dim xDocRecord As XDocument = Nothing
            Try

                Using xsr As New StringReader(xmlRecord)
                    ' On a parse failure the debugger breaks only if one is attached; otherwise
                    ' the code goes straight on.
                    xDocRecord = XDocument.Load(xsr)
                End Using
            Catch
                If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
            End Try
            ' Each attribute of the root D element is one column of the deleted row, so each one
            ' becomes one grid row of header and value.
            Dim qAttr As IEnumerable(Of XAttribute) = From at As XAttribute In xDocRecord.Elements("D").Attributes() Select at

            dgvKolone.Rows.Clear()

            Dim zaglavlje As String = String.Empty
            For Each at In qAttr
                ' The raw attribute name is stored before the lookup, so if no description row
                ' matches, the lookup throws and the empty catch leaves this raw name as the
                ' header. A matching but blank description also falls back to the raw name.
                zaglavlje = at.Name.ToString().Trim()
                Try


                    zaglavlje = (From opis In OpisDataTable Where opis("COLUMN_NAME").ToString().Trim().Equals(zaglavlje)).ElementAtOrDefault(0)("COL_DES").ToString().Trim()
                    If (zaglavlje.Equals(String.Empty)) Then
                        zaglavlje = at.Name.ToString().Trim()
                    End If
                Catch ex As Exception
                End Try
                Dim row As Object() = {zaglavlje, at.Value.ToString().Trim()}
                dgvKolone.Rows.Add(row)
            Next
        Else
            ' Root or no selection: the grid is emptied and the detail area disabled.
            dgvKolone.Rows.Clear()
            DisableRightSide()
        End If

    End Sub

    ''' <summary>
    ''' Joins the two parts with an at sign, so ID and Record give "ID@Record".
    ''' </summary>
    Public Shared Function OdreditKey(ByVal columnName As String, ByVal zaglavlje As String) As String
        Return columnName + "@" + zaglavlje
    End Function

    Private Sub tvNavigacija_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvNavigacija.MouseDown
        Dim node = tvNavigacija.GetNodeAt(e.X, e.Y)

        ' Right-clicking selects the node under the pointer before MouseUp runs, which also fires
        ' AfterSelect and rebinds the grid.
        If ((Not node Is Nothing) AndAlso (e.Button = Windows.Forms.MouseButtons.Right)) Then
            ' select the node on the treeview
            tvNavigacija.SelectedNode = node
        End If
    End Sub

    ''' <summary>
    ''' Holds the selection only for the time the context menu is chosen in MouseUp.
    ''' </summary>
    Private m_OldSelectNode As TreeNode

    Private Sub tvNavigacija_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvNavigacija.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim p As New Point(e.X, e.Y)

            Dim node As TreeNode = tvNavigacija.GetNodeAt(p)
            If Not node Is Nothing Then
                ' IsGroup, IsRoot and IsLeaf inspect SelectedNode, so the clicked node is made
                ' current to classify it. MouseDown has already selected it, so the node saved
                ' here is usually that same node, and restoring it below keeps it selected.
                m_OldSelectNode = tvNavigacija.SelectedNode
                tvNavigacija.SelectedNode = node

                If IsGroup(tvNavigacija) Then
                    ctxGrupa.Show(tvNavigacija, p)

                ElseIf IsRoot(tvNavigacija) Then
                    ctxRoot.Show(tvNavigacija, p)
                ElseIf IsLeaf(tvNavigacija) Then
                    ctxIzvjestaj.Show(tvNavigacija, p)
                Else

                End If
                tvNavigacija.SelectedNode = m_OldSelectNode
                m_OldSelectNode = Nothing
            Else

            End If
        End If
    End Sub

    ''' <summary>
    ''' IsRoot, IsGroup and IsLeaf classify the selected node by its depth: no parent for the root,
    ''' a parentless parent for a day group, and a parentless grandparent for a leaf. Each returns
    ''' False when nothing is selected.
    ''' </summary>
    Public Function IsRoot(ByVal tv As TreeView) As Boolean

        If tv.SelectedNode Is Nothing Then
            Return False
        End If

        If tv.SelectedNode.Parent Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function IsGroup(ByVal tv As TreeView) As Boolean
        If tv.SelectedNode Is Nothing Then
            Return False
        End If

        If (Not tv.SelectedNode.Parent Is Nothing) AndAlso tv.SelectedNode.Parent.Parent Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function IsLeaf(ByVal tv As TreeView) As Boolean
        If tv.SelectedNode Is Nothing Then
            Return False
        End If

        If (Not tv.SelectedNode.Parent Is Nothing) AndAlso (Not tv.SelectedNode.Parent.Parent Is Nothing) AndAlso tv.SelectedNode.Parent.Parent.Parent Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the tree from scratch: first the root, then one group per row of the day table,
    ''' then leaves from the deleted-row table whose DB text equals that group's DD text. If the day
    ''' table is Nothing, only the root is added.
    ''' </summary>
    Private Sub MyDataBind(ByVal tblDatumSource As DataTable, ByVal tblObrisanihSlogova As DataTable)


        tvNavigacija.Nodes.Clear()
        DodajRootNode()

        Dim nodeRoot As TreeNode = tvNavigacija.Nodes(0)


        Dim dDatum As Date = Now
        Dim sDatum As String = String.Empty
        Dim brojka As String() = Nothing
        If (tblDatumSource IsNot Nothing) Then

            For Each red As DataRow In tblDatumSource.Rows
                sDatum = red("DD").ToString()
                brojka = sDatum.Split("."c)
                ' DD is yyyy.mm.dd text, so the three dot-separated parts are read as year, month
                ' and day and then shown again as dd.MM.yyyy. followed by the count. A day with 4
                ' deletions gets " (4)" at the end.
                dDatum = New Date(CInt(brojka(0)), CInt(brojka(1)), CInt(brojka(2)))
                Dim sGrupa As String = dDatum.ToString("dd.MM.yyyy.") + " (" + red("BROJ").ToString().Trim() + ")"
                Dim ParentNode As TreeNode = New TreeNode(sGrupa)
                ParentNode.ImageIndex = 1
                ParentNode.SelectedImageIndex = ParentNode.ImageIndex


                nodeRoot.Nodes.Add(ParentNode)
                For Each ur As DataRow In (From sl In tblObrisanihSlogova Where sl("DB").ToString().Equals(sDatum))
                    ' Leaf text shows the user, the deletion time and the ID; the ID also goes
                    ' into Tag for BindRightSide.
                    Dim ChildNode As TreeNode = New TreeNode(ur("APP_USER").ToString().Trim() + " " + CDate(ur("DATETIME_WHEN_DELETE")).ToString("dd.MM.yyyy. HH:mm_ss") + " ID=" + ur("ID").ToString().Trim())
                    ChildNode.SelectedImageIndex = 2
                    ChildNode.ImageIndex = ChildNode.SelectedImageIndex
                    ChildNode.Tag = ur("ID")
                    ParentNode.Nodes.Add(ChildNode)
                Next

            Next
        End If

        If (tvNavigacija.Nodes.Count > 0) Then
            If (tvNavigacija.Nodes(0).GetNodeCount(False) > 0) Then
                If (tvNavigacija.Nodes(0).Nodes(0).GetNodeCount(False) > 0) Then
                    ' Selecting the first leaf of the first day fires AfterSelect, which fills the
                    ' grid right after each rebuild.
                    tvNavigacija.SelectedNode = tvNavigacija.Nodes(0).Nodes(0).Nodes(0)
                    tvNavigacija.SelectedNode.Expand()
                End If
            End If
        End If
        EnableRightSide()

    End Sub
    ''' <summary>
    ''' True when the trigger is disabled; btn_Paint reads it to choose the start or stop icon.
    ''' </summary>
    Private isDisabled As Boolean


    Private Sub DisableRightSide()
        tbDetail.Enabled = False
    End Sub
    Private Sub EnableRightSide()
        tbDetail.Enabled = True
    End Sub

    Private mFilterUser As String = String.Empty
    Private mFilterSLog As String = String.Empty
    Private mOpisTable As DataTable

    Public Property FilterUser() As String
        Get
            Return Me.mFilterUser
        End Get
        Set(value As String)
            Me.mFilterUser = value
        End Set
    End Property
    Public Property FilterSlog() As String
        Get
            Return Me.mFilterSLog
        End Get
        Set(value As String)
            Me.mFilterSLog = value
        End Set
    End Property

    Public Property OpisDataTable As DataTable
        Get
            Return Me.mOpisTable
        End Get
        Set(value As DataTable)
            Me.mOpisTable = value
        End Set
    End Property

    Public mDatumskaTablica As DataTable = Nothing
    ''' <summary>
    ''' DvDatumskaTablica holds one row per deletion day (count BROJ, day text DD), and
    ''' DVDeletedTable holds one row per captured deletion. FillTables replaces both, and MyDataBind
    ''' and BindRightSide read them.
    ''' </summary>
    Public Property DvDatumskaTablica As DataTable
        Get
            Return Me.mDatumskaTablica
        End Get
        Set(value As DataTable)
            Me.mDatumskaTablica = value
        End Set
    End Property
    Private mDeletedTable As DataTable = Nothing
    Public Property DVDeletedTable As DataTable
        Get
            Return Me.mDeletedTable
        End Get
        Set(value As DataTable)
            Me.mDeletedTable = value
        End Set
    End Property

    Private isFiltered As Boolean = False


    ''' <summary>
    ''' Frees the handle made by Bitmap.GetHicon, which an Icon created with Icon.FromHandle does
    ''' not own.
    ''' </summary>
    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    Private Sub btn_Paint(ByVal s As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Try
            Dim assem As [Reflection].Assembly = [Reflection].Assembly.GetExecutingAssembly()

            Dim ltImg As Icon = Nothing
            ' The sender is cast to Button, and the image is chosen by name prefix. If no prefix
            ' matches, fileStream stays Nothing, the Bitmap constructor throws and the catch skips
            ' drawing.
            Dim sBtn As String = (CType(s, Button)).Name

            Dim fileStream As IO.Stream = Nothing
            Dim ltBmp As Bitmap = Nothing
            Dim hic As IntPtr = IntPtr.Zero
            If sBtn.StartsWith("btnDodajGrupu") Then
                fileStream = assem.GetManifestResourceStream(assem.GetName().Name & ".newadditem.bmp")
            ElseIf sBtn.StartsWith("btnIzradi") Then
                fileStream = assem.GetManifestResourceStream(assem.GetName().Name & ".mysave.png")
            ElseIf sBtn.StartsWith("btnOdustani") Then
                fileStream = assem.GetManifestResourceStream(assem.GetName().Name & ".mycancel.png")
            ElseIf sBtn.StartsWith("tbExcel") Then
                fileStream = assem.GetManifestResourceStream(assem.GetName().Name & ".stm_toolbar_excel-icon.ico")
            ElseIf sBtn.StartsWith("tbPrint") Then
                fileStream = assem.GetManifestResourceStream(assem.GetName().Name & ".stm_toolbar_report.ico")
            ElseIf sBtn.StartsWith("tbFilter") Then
                fileStream = assem.GetManifestResourceStream(assem.GetName().Name & ".filter-list-icon.png")
            ElseIf sBtn.StartsWith("tbPromjenaStatusa") Then

                If isDisabled Then
                    'Triger is disabled
                    fileStream = assem.GetManifestResourceStream(assem.GetName().Name & ".start-icon.png")
                Else
                    'Triger is enabled
                    fileStream = assem.GetManifestResourceStream(assem.GetName().Name & ".stop-icon.png")
                End If
            End If

            ltBmp = New Bitmap(fileStream)
            hic = ltBmp.GetHicon()
            ltImg = Icon.FromHandle(hic)

            ' Centres the icon: on an 80-pixel-wide button with a 32-pixel icon, x is 40 − 16 =
            ' 24.
            e.Graphics.DrawIcon(ltImg, CInt(((CType(s, Button)).Width / 2) - (ltImg.Width / 2)), CInt(((CType(s, Button)).Height / 2) - ltImg.Height / 2))
            ' Each paint makes a new icon, so it and what it came from are released at once. The
            ' handle is a Windows icon, to be destroyed, only on Windows, where user32 is.
            ltImg.Dispose()
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(hic)
            ltBmp.Dispose()
            fileStream.Dispose()
        Catch ex As Exception
            If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    Private Sub tbPromjenaStatusa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPromjenaStatusa.Click
        ' Kept so the result can be judged after the new state is read back from sys.triggers,
        ' instead of assuming the statement worked.
        Dim oldIsDisabled As Boolean = isDisabled

        Try

            If isDisabled Then
                ' The trigger is disabled so set it to enabled
                Dim stm As XElement = <a>;ENABLE TRIGGER CDC_<%= dvc.mainTableName.Replace(".", "_") %>_<%= dvc.mainDelSchemaName %> ON <%= dvc.mainTableName %></a>
                DataHelper.ExecuteNonQuery(stm.Value, dvc.myConnString, Nothing)
            Else
                ' The trigger is enabled so set it to disabled
                Dim stm As XElement = <a>;DISABLE TRIGGER CDC_<%= dvc.mainTableName.Replace(".", "_") %>_<%= dvc.mainDelSchemaName %> ON <%= dvc.mainTableName %></a>
                DataHelper.ExecuteNonQuery(stm.Value, dvc.myConnString, Nothing)

            End If


            Dim stm2 As XElement = <a>SELECT is_Disabled FROM sys.triggers WHERE name ='CDC_<%= dvc.mainTableName.Replace(".", "_") %>_<%= dvc.mainDelSchemaName %>'</a>

            Dim status = DataHelper.ExecuteScalar(stm2.Value, dvc.myConnString, Nothing)
            ' isDisabled is set from the database value, not by flipping the old one, so the icon
            ' and label show the real state.
            isDisabled = CBool(status)

            SetStatus(status)
            If Not oldIsDisabled = isDisabled Then
                MsgBox("Status updated successfully!")
            Else
                MsgBox("An error occurred when changing the status!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            End If
            ' Forces a repaint so btn_Paint swaps between the start and stop icon.
            tbPromjenaStatusa.Invalidate()
        Catch ex As Exception
            MsgBox("An error occurred when changing the status of monitoring. Error is : " + ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
        End Try

    End Sub

    Private Sub SetStatus(wStatus As Object)

        ' Nothing or DBNull means no status could be read, so it is shown as unknown and
        ' isDisabled keeps its previous value.
        If (wStatus Is Nothing OrElse wStatus Is DBNull.Value) Then
            lblInfo.Text = "UNKNOWEN"
            lblInfo.ForeColor = System.Drawing.Color.Red
        Else
            Dim isd As Boolean = CType(wStatus, Boolean)
            isDisabled = isd
            lblInfo.Text = If(isd, "STOPED", "STARTED")
            lblInfo.ForeColor = If(isd, System.Drawing.Color.Red, System.Drawing.Color.Green)
        End If
        ' The toggle button is shown in either case, including when the status is unknown.
        tbPromjenaStatusa.Visible = True
    End Sub

    Private Sub tbFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbFilter.Click
        Dim wFilter As New frmFilter(mFilterUser, FilterSlog)
        wFilter.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        wFilter.StartPosition = FormStartPosition.CenterScreen
        ' Closing the dialog with Cancel applies its values directly and reloads the day counts
        ' and the rows. Other results first test the filter and keep it only if it returns rows.
        ' Descriptions are never reloaded here, since the filter does not change them.
        If wFilter.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            'when X it close.
            Me.FilterSlog = wFilter.FilterSlog
            Me.FilterUser = wFilter.FilterUser
            FillTables(Me.FilterUser, Me.FilterSlog, False, True, True)
        Else
            'Test if filter ON has any rows returned.   
            Me.FilterSlog = wFilter.FilterSlog()
            Me.FilterUser = wFilter.FilterUser()

            ' Only the rows are reloaded at first, so an empty result can be found before the day
            ' groups are replaced.
            FillTables(Me.FilterUser, Me.FilterSlog, False, False, True)


            If (DVDeletedTable.Rows.Count > 0) Then
                FillTables(Me.FilterUser, Me.FilterSlog, False, True, False)
            Else
                ' When nothing matches, both filters are cleared and both tables are reloaded
                ' unfiltered, so the tree shows everything again.
                FilterSlog = String.Empty
                FilterUser = String.Empty
                FillTables(Me.FilterUser, Me.FilterSlog, False, True, True)
                MsgBox("The filter cannot be applied!")

            End If

        End If

        ' The tree is rebuilt in every branch, and the label shows FILTERED while either filter is
        ' non-empty.
        MyDataBind(DvDatumskaTablica, DVDeletedTable)

        If (Not FilterSlog.Equals(String.Empty) OrElse (Not FilterUser.Equals(String.Empty))) Then
            lblFilter.Text = "FILTERED"
        Else
            lblFilter.Text = String.Empty
        End If
    End Sub

    Private Sub mnuSkupi_Click(sender As Object, e As System.EventArgs) Handles mnuColapse.Click

        ' Acts on the day groups under the root, which MyDataBind always creates. The first group
        ' is then selected; BindRightSide ignores groups, so the grid is left unchanged.
        For Each n As TreeNode In tvNavigacija.Nodes(0).Nodes()
            n.Collapse()
        Next
        If (tvNavigacija.Nodes(0).GetNodeCount(False) > 0) Then
            tvNavigacija.SelectedNode = tvNavigacija.Nodes(0).Nodes(0)
        End If
    End Sub

    Private Sub mnuRasiri_Click(sender As Object, e As System.EventArgs) Handles mnuExapnd.Click
        For Each n As TreeNode In tvNavigacija.Nodes(0).Nodes()
            n.Expand()
        Next
        If (tvNavigacija.Nodes(0).GetNodeCount(False) > 0) Then
            tvNavigacija.SelectedNode = tvNavigacija.Nodes(0).Nodes(0)
        End If

    End Sub

    ''' <summary>
    ''' Both buttons just close the form.
    ''' </summary>
    Private Sub btnIzradi_Click(sender As Object, e As System.EventArgs) Handles btnIzradi.Click, btnOdustani.Click
        Me.Close()
    End Sub

    Private Sub tbPrint_Click(sender As Object, e As System.EventArgs) Handles tbPrint.Click
        ' The print form gets the same configuration and column descriptions. The dialog result is
        ' not used either way.
        Dim wPrint As New frmPrint(dvc, Me.OpisDataTable)
        wPrint.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        wPrint.StartPosition = FormStartPosition.CenterScreen
        If wPrint.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            'when X it close.
        Else
        End If
    End Sub
End Class
