<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.TabListBox = New System.Windows.Forms.ListBox()
        Me.TabShowBox = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ProgressbarTextLabel = New System.Windows.Forms.Label()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.creditslabel = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportTableToTXTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportDatabaseAsTXTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportTableToExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportDatabaseToExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportTableToSQLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportDatabaseToSQLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportTableToAccessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportDatabaseToAccessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportDatabaseFromTXTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportTableFromExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportDatabaseFromExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportDatabaseFromSQLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportTableFromAccessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportDatabaseFromAccessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CountEntrysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CountTablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetDateFromIntegerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteActivatedRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MyMELVIFENEditingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.SearchLabel = New System.Windows.Forms.Label()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.TabShowBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabListBox
        '
        Me.TabListBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabListBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.TabListBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabListBox.FormattingEnabled = True
        Me.TabListBox.HorizontalScrollbar = True
        Me.TabListBox.Location = New System.Drawing.Point(3, 0)
        Me.TabListBox.Name = "TabListBox"
        Me.TabListBox.Size = New System.Drawing.Size(138, 585)
        Me.TabListBox.TabIndex = 14
        '
        'TabShowBox
        '
        Me.TabShowBox.AllowUserToDeleteRows = False
        Me.TabShowBox.AllowUserToOrderColumns = True
        Me.TabShowBox.AllowUserToResizeRows = False
        Me.TabShowBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabShowBox.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.TabShowBox.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.TabShowBox.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.TabShowBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabShowBox.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        Me.TabShowBox.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(223, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TabShowBox.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.TabShowBox.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(223, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TabShowBox.DefaultCellStyle = DataGridViewCellStyle2
        Me.TabShowBox.GridColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.TabShowBox.Location = New System.Drawing.Point(0, 0)
        Me.TabShowBox.Name = "TabShowBox"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(223, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(223, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TabShowBox.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.TabShowBox.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.TabShowBox.ShowCellErrors = False
        Me.TabShowBox.ShowCellToolTips = False
        Me.TabShowBox.ShowRowErrors = False
        Me.TabShowBox.Size = New System.Drawing.Size(768, 589)
        Me.TabShowBox.TabIndex = 13
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.ProgressbarTextLabel)
        Me.Panel1.Controls.Add(Me.ProgressBar)
        Me.Panel1.Controls.Add(Me.creditslabel)
        Me.Panel1.Location = New System.Drawing.Point(-6, 615)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(928, 21)
        Me.Panel1.TabIndex = 15
        '
        'ProgressbarTextLabel
        '
        Me.ProgressbarTextLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressbarTextLabel.AutoSize = True
        Me.ProgressbarTextLabel.Location = New System.Drawing.Point(157, 5)
        Me.ProgressbarTextLabel.Name = "ProgressbarTextLabel"
        Me.ProgressbarTextLabel.Size = New System.Drawing.Size(0, 13)
        Me.ProgressbarTextLabel.TabIndex = 2
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(8, 3)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(143, 16)
        Me.ProgressBar.TabIndex = 1
        '
        'creditslabel
        '
        Me.creditslabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.creditslabel.AutoSize = True
        Me.creditslabel.Location = New System.Drawing.Point(490, 4)
        Me.creditslabel.Name = "creditslabel"
        Me.creditslabel.Size = New System.Drawing.Size(433, 13)
        Me.creditslabel.TabIndex = 0
        Me.creditslabel.Text = "MELVIFEN-DB-Editor © Max Mustermann - http://www.editing.example"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Panel2.Controls.Add(Me.TabShowBox)
        Me.Panel2.Location = New System.Drawing.Point(151, 25)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(768, 589)
        Me.Panel2.TabIndex = 17
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ExportToolStripMenuItem, Me.ImportToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(921, 24)
        Me.MenuStrip.TabIndex = 18
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenDatabaseToolStripMenuItem, Me.SaveDatabaseToolStripMenuItem, Me.QuitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenDatabaseToolStripMenuItem
        '
        Me.OpenDatabaseToolStripMenuItem.Name = "OpenDatabaseToolStripMenuItem"
        Me.OpenDatabaseToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.OpenDatabaseToolStripMenuItem.Text = "Open Database"
        '
        'SaveDatabaseToolStripMenuItem
        '
        Me.SaveDatabaseToolStripMenuItem.Enabled = False
        Me.SaveDatabaseToolStripMenuItem.Name = "SaveDatabaseToolStripMenuItem"
        Me.SaveDatabaseToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.SaveDatabaseToolStripMenuItem.Text = "Save Database"
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.QuitToolStripMenuItem.Text = "Quit"
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportTableToTXTToolStripMenuItem, Me.ExportDatabaseAsTXTToolStripMenuItem, Me.ExportTableToExcelToolStripMenuItem, Me.ExportDatabaseToExcelToolStripMenuItem, Me.ExportTableToSQLToolStripMenuItem, Me.ExportDatabaseToSQLToolStripMenuItem, Me.ExportTableToAccessToolStripMenuItem, Me.ExportDatabaseToAccessToolStripMenuItem})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.ExportToolStripMenuItem.Text = "Export"
        '
        'ExportTableToTXTToolStripMenuItem
        '
        Me.ExportTableToTXTToolStripMenuItem.Enabled = False
        Me.ExportTableToTXTToolStripMenuItem.Name = "ExportTableToTXTToolStripMenuItem"
        Me.ExportTableToTXTToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ExportTableToTXTToolStripMenuItem.Text = "Export Table to TXT"
        '
        'ExportDatabaseAsTXTToolStripMenuItem
        '
        Me.ExportDatabaseAsTXTToolStripMenuItem.Enabled = False
        Me.ExportDatabaseAsTXTToolStripMenuItem.Name = "ExportDatabaseAsTXTToolStripMenuItem"
        Me.ExportDatabaseAsTXTToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ExportDatabaseAsTXTToolStripMenuItem.Text = "Export Database to TXT"
        '
        'ExportTableToExcelToolStripMenuItem
        '
        Me.ExportTableToExcelToolStripMenuItem.Enabled = False
        Me.ExportTableToExcelToolStripMenuItem.Name = "ExportTableToExcelToolStripMenuItem"
        Me.ExportTableToExcelToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ExportTableToExcelToolStripMenuItem.Text = "Export Table to Excel"
        '
        'ExportDatabaseToExcelToolStripMenuItem
        '
        Me.ExportDatabaseToExcelToolStripMenuItem.Enabled = False
        Me.ExportDatabaseToExcelToolStripMenuItem.Name = "ExportDatabaseToExcelToolStripMenuItem"
        Me.ExportDatabaseToExcelToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ExportDatabaseToExcelToolStripMenuItem.Text = "Export Database to Excel"
        '
        'ExportTableToSQLToolStripMenuItem
        '
        Me.ExportTableToSQLToolStripMenuItem.Enabled = False
        Me.ExportTableToSQLToolStripMenuItem.Name = "ExportTableToSQLToolStripMenuItem"
        Me.ExportTableToSQLToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ExportTableToSQLToolStripMenuItem.Text = "Export Table to SQL"
        '
        'ExportDatabaseToSQLToolStripMenuItem
        '
        Me.ExportDatabaseToSQLToolStripMenuItem.Enabled = False
        Me.ExportDatabaseToSQLToolStripMenuItem.Name = "ExportDatabaseToSQLToolStripMenuItem"
        Me.ExportDatabaseToSQLToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ExportDatabaseToSQLToolStripMenuItem.Text = "Export Database to SQL"
        '
        'ExportTableToAccessToolStripMenuItem
        '
        Me.ExportTableToAccessToolStripMenuItem.Enabled = False
        Me.ExportTableToAccessToolStripMenuItem.Name = "ExportTableToAccessToolStripMenuItem"
        Me.ExportTableToAccessToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ExportTableToAccessToolStripMenuItem.Text = "Export Table to Access"
        '
        'ExportDatabaseToAccessToolStripMenuItem
        '
        Me.ExportDatabaseToAccessToolStripMenuItem.Enabled = False
        Me.ExportDatabaseToAccessToolStripMenuItem.Name = "ExportDatabaseToAccessToolStripMenuItem"
        Me.ExportDatabaseToAccessToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ExportDatabaseToAccessToolStripMenuItem.Text = "Export Database to Access"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportTableToolStripMenuItem, Me.ImportDatabaseFromTXTToolStripMenuItem, Me.ImportTableFromExcelToolStripMenuItem, Me.ImportDatabaseFromExcelToolStripMenuItem, Me.ToolStripMenuItem2, Me.ImportDatabaseFromSQLToolStripMenuItem, Me.ImportTableFromAccessToolStripMenuItem, Me.ImportDatabaseFromAccessToolStripMenuItem})
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.ImportToolStripMenuItem.Text = "Import"
        '
        'ImportTableToolStripMenuItem
        '
        Me.ImportTableToolStripMenuItem.Enabled = False
        Me.ImportTableToolStripMenuItem.Name = "ImportTableToolStripMenuItem"
        Me.ImportTableToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ImportTableToolStripMenuItem.Text = "Import Table to TXT"
        '
        'ImportDatabaseFromTXTToolStripMenuItem
        '
        Me.ImportDatabaseFromTXTToolStripMenuItem.Enabled = False
        Me.ImportDatabaseFromTXTToolStripMenuItem.Name = "ImportDatabaseFromTXTToolStripMenuItem"
        Me.ImportDatabaseFromTXTToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ImportDatabaseFromTXTToolStripMenuItem.Text = "Import Database from TXT"
        '
        'ImportTableFromExcelToolStripMenuItem
        '
        Me.ImportTableFromExcelToolStripMenuItem.Enabled = False
        Me.ImportTableFromExcelToolStripMenuItem.Name = "ImportTableFromExcelToolStripMenuItem"
        Me.ImportTableFromExcelToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ImportTableFromExcelToolStripMenuItem.Text = "Import Table from Excel"
        '
        'ImportDatabaseFromExcelToolStripMenuItem
        '
        Me.ImportDatabaseFromExcelToolStripMenuItem.Enabled = False
        Me.ImportDatabaseFromExcelToolStripMenuItem.Name = "ImportDatabaseFromExcelToolStripMenuItem"
        Me.ImportDatabaseFromExcelToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ImportDatabaseFromExcelToolStripMenuItem.Text = "Import Database from Excel"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Enabled = False
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(229, 22)
        Me.ToolStripMenuItem2.Text = "Import Table from SQL"
        '
        'ImportDatabaseFromSQLToolStripMenuItem
        '
        Me.ImportDatabaseFromSQLToolStripMenuItem.Enabled = False
        Me.ImportDatabaseFromSQLToolStripMenuItem.Name = "ImportDatabaseFromSQLToolStripMenuItem"
        Me.ImportDatabaseFromSQLToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ImportDatabaseFromSQLToolStripMenuItem.Text = "Import Database from SQL"
        '
        'ImportTableFromAccessToolStripMenuItem
        '
        Me.ImportTableFromAccessToolStripMenuItem.Enabled = False
        Me.ImportTableFromAccessToolStripMenuItem.Name = "ImportTableFromAccessToolStripMenuItem"
        Me.ImportTableFromAccessToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ImportTableFromAccessToolStripMenuItem.Text = "Import Table from Access"
        '
        'ImportDatabaseFromAccessToolStripMenuItem
        '
        Me.ImportDatabaseFromAccessToolStripMenuItem.Enabled = False
        Me.ImportDatabaseFromAccessToolStripMenuItem.Name = "ImportDatabaseFromAccessToolStripMenuItem"
        Me.ImportDatabaseFromAccessToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ImportDatabaseFromAccessToolStripMenuItem.Text = "Import Database from Access"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CountEntrysToolStripMenuItem, Me.CountTablesToolStripMenuItem, Me.GetDateFromIntegerToolStripMenuItem, Me.DeleteActivatedRowToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'CountEntrysToolStripMenuItem
        '
        Me.CountEntrysToolStripMenuItem.Enabled = False
        Me.CountEntrysToolStripMenuItem.Name = "CountEntrysToolStripMenuItem"
        Me.CountEntrysToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CountEntrysToolStripMenuItem.Text = "CountEntrys"
        '
        'CountTablesToolStripMenuItem
        '
        Me.CountTablesToolStripMenuItem.Enabled = False
        Me.CountTablesToolStripMenuItem.Name = "CountTablesToolStripMenuItem"
        Me.CountTablesToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CountTablesToolStripMenuItem.Text = "Count Tables"
        '
        'GetDateFromIntegerToolStripMenuItem
        '
        Me.GetDateFromIntegerToolStripMenuItem.Enabled = False
        Me.GetDateFromIntegerToolStripMenuItem.Name = "GetDateFromIntegerToolStripMenuItem"
        Me.GetDateFromIntegerToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.GetDateFromIntegerToolStripMenuItem.Text = "Get Date from Integer"
        '
        'DeleteActivatedRowToolStripMenuItem
        '
        Me.DeleteActivatedRowToolStripMenuItem.Enabled = False
        Me.DeleteActivatedRowToolStripMenuItem.Name = "DeleteActivatedRowToolStripMenuItem"
        Me.DeleteActivatedRowToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.DeleteActivatedRowToolStripMenuItem.Text = "Delete Activated Row"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem1, Me.MyMELVIFENEditingToolStripMenuItem})
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(24, 20)
        Me.AboutToolStripMenuItem.Text = "?"
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.AboutToolStripMenuItem1.Text = "About..."
        '
        'MyMELVIFENEditingToolStripMenuItem
        '
        Me.MyMELVIFENEditingToolStripMenuItem.Name = "MyMELVIFENEditingToolStripMenuItem"
        Me.MyMELVIFENEditingToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.MyMELVIFENEditingToolStripMenuItem.Text = "MyMELVIFEN-Editing"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.TabListBox)
        Me.Panel3.Location = New System.Drawing.Point(2, 25)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(143, 589)
        Me.Panel3.TabIndex = 19
        '
        'SearchTextBox
        '
        Me.SearchTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.SearchTextBox.Enabled = False
        Me.SearchTextBox.Location = New System.Drawing.Point(351, 4)
        Me.SearchTextBox.Name = "SearchTextBox"
        Me.SearchTextBox.Size = New System.Drawing.Size(130, 20)
        Me.SearchTextBox.TabIndex = 20
        '
        'SearchLabel
        '
        Me.SearchLabel.AutoSize = True
        Me.SearchLabel.Location = New System.Drawing.Point(301, 7)
        Me.SearchLabel.Name = "SearchLabel"
        Me.SearchLabel.Size = New System.Drawing.Size(44, 13)
        Me.SearchLabel.TabIndex = 14
        Me.SearchLabel.Text = "Search:"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(921, 636)
        Me.Controls.Add(Me.SearchLabel)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.MenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "Main"
        Me.Text = "MELVIFEN-DB-Editor"
        CType(Me.TabShowBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabListBox As System.Windows.Forms.ListBox
    Friend WithEvents TabShowBox As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents creditslabel As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressbarTextLabel As System.Windows.Forms.Label
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportTableToSQLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportDatabaseToSQLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportTableToAccessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportDatabaseToAccessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportDatabaseAsTXTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportTableToTXTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportDatabaseFromTXTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportDatabaseFromSQLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportTableFromAccessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportDatabaseFromAccessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportTableToExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportDatabaseToExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportTableFromExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportDatabaseFromExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CountEntrysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CountTablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
    Friend WithEvents MyMELVIFENEditingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GetDateFromIntegerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteActivatedRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

End Class
