<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewDeleted
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try

            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If

            ctxRoot = Nothing

            components = Nothing
            ctxGrupa = Nothing
            ctxIzvjestaj = Nothing
            mFilterSLog = Nothing
            Timer1 = Nothing
            ProgressBar1 = Nothing
            mFilterUser = Nothing
            NazivKolone = Nothing
            Vrijednost = Nothing

            mOpisTable = Nothing
            mDatumskaTablica = Nothing
            mDeletedTable = Nothing


            excelToolStripMenuItem = Nothing
            locateToolStripMenuItem = Nothing
            exitToolStripMenuItem = Nothing

            contextMenuStrip1 = Nothing
        Catch ex As Exception
        Finally
            MyBase.Dispose(disposing)
        End Try

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.mainSplitterContainer = New System.Windows.Forms.SplitContainer()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.tbFilter = New System.Windows.Forms.Button()
        Me.tbPromjenaStatusa = New System.Windows.Forms.Button()
        Me.tbPrint = New System.Windows.Forms.Button()
        Me.tvNavigacija = New System.Windows.Forms.TreeView()
        Me.tbDetail = New System.Windows.Forms.TabControl()
        Me.tbPregledObrisanih = New System.Windows.Forms.TabPage()
        Me.dgvKolone = New System.Windows.Forms.DataGridView()
        Me.NazivKolone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vrijednost = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlRightBottom = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.btnIzradi = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.ctxRoot = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuExapnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuColapse = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxGrupa = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxIzvjestaj = New System.Windows.Forms.ContextMenuStrip(Me.components)
        CType(Me.mainSplitterContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mainSplitterContainer.Panel1.SuspendLayout()
        Me.mainSplitterContainer.Panel2.SuspendLayout()
        Me.mainSplitterContainer.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.tbDetail.SuspendLayout()
        Me.tbPregledObrisanih.SuspendLayout()
        CType(Me.dgvKolone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRightBottom.SuspendLayout()
        Me.ctxRoot.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainSplitterContainer
        '
        Me.mainSplitterContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mainSplitterContainer.Location = New System.Drawing.Point(0, 0)
        Me.mainSplitterContainer.Name = "mainSplitterContainer"
        '
        'mainSplitterContainer.Panel1
        '
        Me.mainSplitterContainer.Panel1.Controls.Add(Me.lblInfo)
        Me.mainSplitterContainer.Panel1.Controls.Add(Me.pnlButtons)
        Me.mainSplitterContainer.Panel1.Controls.Add(Me.tvNavigacija)
        '
        'mainSplitterContainer.Panel2
        '
        Me.mainSplitterContainer.Panel2.Controls.Add(Me.tbDetail)
        Me.mainSplitterContainer.Panel2.Controls.Add(Me.pnlRightBottom)
        Me.mainSplitterContainer.Size = New System.Drawing.Size(784, 561)
        Me.mainSplitterContainer.SplitterDistance = 261
        Me.mainSplitterContainer.TabIndex = 0
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblInfo.ForeColor = System.Drawing.Color.Blue
        Me.lblInfo.Location = New System.Drawing.Point(3, 525)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(255, 36)
        Me.lblInfo.TabIndex = 3
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlButtons
        '
        Me.pnlButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlButtons.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlButtons.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlButtons.Controls.Add(Me.tbFilter)
        Me.pnlButtons.Controls.Add(Me.tbPromjenaStatusa)
        Me.pnlButtons.Controls.Add(Me.tbPrint)
        Me.pnlButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(260, 60)
        Me.pnlButtons.TabIndex = 2
        '
        'tbFilter
        '
        Me.tbFilter.FlatAppearance.BorderSize = 0
        Me.tbFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.tbFilter.Location = New System.Drawing.Point(49, 19)
        Me.tbFilter.Name = "tbFilter"
        Me.tbFilter.Size = New System.Drawing.Size(32, 32)
        Me.tbFilter.TabIndex = 1
        Me.tbFilter.UseVisualStyleBackColor = True
        '
        'tbPromjenaStatusa
        '
        Me.tbPromjenaStatusa.FlatAppearance.BorderSize = 0
        Me.tbPromjenaStatusa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.tbPromjenaStatusa.Location = New System.Drawing.Point(210, 19)
        Me.tbPromjenaStatusa.Name = "tbPromjenaStatusa"
        Me.tbPromjenaStatusa.Size = New System.Drawing.Size(32, 32)
        Me.tbPromjenaStatusa.TabIndex = 1
        Me.tbPromjenaStatusa.UseVisualStyleBackColor = True
        '
        'tbPrint
        '
        Me.tbPrint.FlatAppearance.BorderSize = 0
        Me.tbPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.tbPrint.Location = New System.Drawing.Point(11, 19)
        Me.tbPrint.Name = "tbPrint"
        Me.tbPrint.Size = New System.Drawing.Size(32, 32)
        Me.tbPrint.TabIndex = 1
        Me.tbPrint.UseVisualStyleBackColor = True
        '
        'tvNavigacija
        '
        Me.tvNavigacija.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvNavigacija.BackColor = System.Drawing.Color.Beige
        Me.tvNavigacija.HideSelection = False
        Me.tvNavigacija.HotTracking = True
        Me.tvNavigacija.Location = New System.Drawing.Point(0, 58)
        Me.tvNavigacija.Name = "tvNavigacija"
        Me.tvNavigacija.ShowNodeToolTips = True
        Me.tvNavigacija.Size = New System.Drawing.Size(260, 463)
        Me.tvNavigacija.TabIndex = 1
        '
        'tbDetail
        '
        Me.tbDetail.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tbDetail.Controls.Add(Me.tbPregledObrisanih)
        Me.tbDetail.HotTrack = True
        Me.tbDetail.Location = New System.Drawing.Point(3, 3)
        Me.tbDetail.Multiline = True
        Me.tbDetail.Name = "tbDetail"
        Me.tbDetail.SelectedIndex = 0
        Me.tbDetail.Size = New System.Drawing.Size(516, 507)
        Me.tbDetail.TabIndex = 2
        '
        'tbPregledObrisanih
        '
        Me.tbPregledObrisanih.Controls.Add(Me.dgvKolone)
        Me.tbPregledObrisanih.Location = New System.Drawing.Point(4, 25)
        Me.tbPregledObrisanih.Name = "tbPregledObrisanih"
        Me.tbPregledObrisanih.Size = New System.Drawing.Size(508, 478)
        Me.tbPregledObrisanih.TabIndex = 0
        Me.tbPregledObrisanih.Text = "View deleted content"
        '
        'dgvKolone
        '
        Me.dgvKolone.AllowUserToAddRows = False
        Me.dgvKolone.AllowUserToDeleteRows = False
        Me.dgvKolone.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.dgvKolone.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvKolone.ColumnHeadersVisible = False
        Me.dgvKolone.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NazivKolone, Me.Vrijednost})
        Me.dgvKolone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvKolone.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvKolone.Location = New System.Drawing.Point(0, 0)
        Me.dgvKolone.Name = "dgvKolone"
        Me.dgvKolone.ReadOnly = True
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dgvKolone.RowsDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvKolone.Size = New System.Drawing.Size(508, 478)
        Me.dgvKolone.TabIndex = 0
        '
        'NazivKolone
        '
        Me.NazivKolone.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.NazivKolone.FillWeight = 50.0!
        Me.NazivKolone.Frozen = True
        Me.NazivKolone.HeaderText = "Naziv kolone"
        Me.NazivKolone.Name = "NazivKolone"
        Me.NazivKolone.ReadOnly = True
        Me.NazivKolone.Width = 200
        '
        'Vrijednost
        '
        Me.Vrijednost.FillWeight = 50.0!
        Me.Vrijednost.HeaderText = "Vrijednost kolone"
        Me.Vrijednost.Name = "Vrijednost"
        Me.Vrijednost.ReadOnly = True
        Me.Vrijednost.Width = 265
        '
        'pnlRightBottom
        '
        Me.pnlRightBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRightBottom.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlRightBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRightBottom.Controls.Add(Me.ProgressBar1)
        Me.pnlRightBottom.Controls.Add(Me.lblFilter)
        Me.pnlRightBottom.Controls.Add(Me.btnIzradi)
        Me.pnlRightBottom.Controls.Add(Me.btnOdustani)
        Me.pnlRightBottom.Location = New System.Drawing.Point(1, 516)
        Me.pnlRightBottom.Name = "pnlRightBottom"
        Me.pnlRightBottom.Size = New System.Drawing.Size(515, 42)
        Me.pnlRightBottom.TabIndex = 1
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.Red
        Me.ProgressBar1.Location = New System.Drawing.Point(16, 16)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(404, 16)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 4
        Me.ProgressBar1.Visible = False
        '
        'lblFilter
        '
        Me.lblFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFilter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilter.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblFilter.ForeColor = System.Drawing.Color.Blue
        Me.lblFilter.Location = New System.Drawing.Point(5, 5)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(415, 36)
        Me.lblFilter.TabIndex = 3
        Me.lblFilter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnIzradi
        '
        Me.btnIzradi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIzradi.FlatAppearance.BorderSize = 0
        Me.btnIzradi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIzradi.Location = New System.Drawing.Point(426, 5)
        Me.btnIzradi.Name = "btnIzradi"
        Me.btnIzradi.Size = New System.Drawing.Size(32, 32)
        Me.btnIzradi.TabIndex = 4
        Me.btnIzradi.UseVisualStyleBackColor = True
        '
        'btnOdustani
        '
        Me.btnOdustani.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOdustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOdustani.FlatAppearance.BorderSize = 0
        Me.btnOdustani.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOdustani.Location = New System.Drawing.Point(464, 5)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Size = New System.Drawing.Size(32, 32)
        Me.btnOdustani.TabIndex = 4
        Me.btnOdustani.UseVisualStyleBackColor = True
        '
        'ctxRoot
        '
        Me.ctxRoot.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExapnd, Me.mnuColapse})
        Me.ctxRoot.Name = "ctxRoot"
        Me.ctxRoot.Size = New System.Drawing.Size(135, 48)
        '
        'mnuExapnd
        '
        Me.mnuExapnd.Name = "mnuExapnd"
        Me.mnuExapnd.Size = New System.Drawing.Size(134, 22)
        Me.mnuExapnd.Text = "Expand all"
        '
        'mnuColapse
        '
        Me.mnuColapse.Name = "mnuColapse"
        Me.mnuColapse.Size = New System.Drawing.Size(134, 22)
        Me.mnuColapse.Text = "Collapse all"
        '
        'ctxGrupa
        '
        Me.ctxGrupa.Name = "ctxGrupa"
        Me.ctxGrupa.Size = New System.Drawing.Size(61, 4)
        '
        'ctxIzvjestaj
        '
        Me.ctxIzvjestaj.Name = "ctxIzvjestaj"
        Me.ctxIzvjestaj.Size = New System.Drawing.Size(61, 4)
        '
        'ViewDeleted
        '
        Me.AcceptButton = Me.btnIzradi
        Me.CancelButton = Me.btnOdustani
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.mainSplitterContainer)
        Me.Name = "ViewDeleted"
        Me.Text = "View deleted content"
        Me.mainSplitterContainer.Panel1.ResumeLayout(False)
        Me.mainSplitterContainer.Panel2.ResumeLayout(False)
        CType(Me.mainSplitterContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mainSplitterContainer.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.tbDetail.ResumeLayout(False)
        Me.tbPregledObrisanih.ResumeLayout(False)
        CType(Me.dgvKolone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRightBottom.ResumeLayout(False)
        Me.ctxRoot.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mainSplitterContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents tvNavigacija As System.Windows.Forms.TreeView
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnIzradi As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents tbDetail As System.Windows.Forms.TabControl
    Friend WithEvents tbPregledObrisanih As System.Windows.Forms.TabPage
    Friend WithEvents ctxRoot As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxGrupa As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxIzvjestaj As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents dgvKolone As System.Windows.Forms.DataGridView
    Friend WithEvents tbPrint As System.Windows.Forms.Button
    Friend WithEvents NazivKolone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vrijednost As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents pnlButtons As System.Windows.Forms.Panel
    Private WithEvents pnlRightBottom As System.Windows.Forms.Panel
    Friend WithEvents tbPromjenaStatusa As System.Windows.Forms.Button
    Friend WithEvents tbFilter As System.Windows.Forms.Button
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents mnuExapnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuColapse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents excelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents locateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents exitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip

End Class
