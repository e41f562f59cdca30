<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim dbiColumnItem1 As Dbi.WinControl.dbiColumnItem = New Dbi.WinControl.dbiColumnItem()
        Dim dbiColumnItem2 As Dbi.WinControl.dbiColumnItem = New Dbi.WinControl.dbiColumnItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ButtonSelectDocument = New System.Windows.Forms.Button()
        Me.ButtonProcessPages = New System.Windows.Forms.Button()
        Me.ContextMenuStripListItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuRTB = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnDoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.BoldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnderlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItalicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialogDocument2Index = New System.Windows.Forms.OpenFileDialog()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDownKeyPhraseDensity = New System.Windows.Forms.NumericUpDown()
        Me.LabelSelectedDocument = New System.Windows.Forms.Label()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.PictureBoxaldaVik = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.SystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivityLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnlineHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutDocumentIndexGeneratorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicenseAgreementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonMerge = New System.Windows.Forms.Button()
        Me.LabelMergeStatus = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New Dbi.WinControl.Meter.dbiMeter()
        Me.TabControlOutput = New Dbi.WinControl.Tabs.dbiTabs()
        Me.TabPage4 = New Dbi.WinControl.Tabs.TabPage()
        Me.LabelFindColumn2 = New System.Windows.Forms.Label()
        Me.TextBoxFindColumn2 = New System.Windows.Forms.TextBox()
        Me.LabelFindColumn1 = New System.Windows.Forms.Label()
        Me.TextBoxFindColumn1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DbiListConcordance = New Dbi.WinControl.List.dbiList()
        Me.TabPage5 = New Dbi.WinControl.Tabs.TabPage()
        Me.RichTextBoxPagedDocument = New System.Windows.Forms.RichTextBox()
        Me.TabPage6 = New Dbi.WinControl.Tabs.TabPage()
        Me.RichTextBoxKeyPhrases = New System.Windows.Forms.RichTextBox()
        Me.TabPageErrors = New Dbi.WinControl.Tabs.TabPage()
        Me.RichTextBoxErrors = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuStripListItem.SuspendLayout()
        Me.ContextMenuRTB.SuspendLayout()
        CType(Me.NumericUpDownKeyPhraseDensity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxaldaVik, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.TabControlOutput, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.TabPage4, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.TabPage5, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.TabPage6, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.TabPageErrors, System.Windows.Forms.Control).SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonSelectDocument
        '
        Me.ButtonSelectDocument.AutoSize = True
        Me.ButtonSelectDocument.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonSelectDocument.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ButtonSelectDocument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSelectDocument.Font = New System.Drawing.Font("Calibri", 14.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSelectDocument.ForeColor = System.Drawing.Color.DarkBlue
        Me.ButtonSelectDocument.Location = New System.Drawing.Point(9, 43)
        Me.ButtonSelectDocument.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonSelectDocument.Name = "ButtonSelectDocument"
        Me.ButtonSelectDocument.Size = New System.Drawing.Size(229, 43)
        Me.ButtonSelectDocument.TabIndex = 0
        Me.ButtonSelectDocument.Text = "1. Click to Select Document"
        Me.ButtonSelectDocument.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSelectDocument.UseVisualStyleBackColor = True
        '
        'ButtonProcessPages
        '
        Me.ButtonProcessPages.AutoSize = True
        Me.ButtonProcessPages.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonProcessPages.Enabled = False
        Me.ButtonProcessPages.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ButtonProcessPages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonProcessPages.Font = New System.Drawing.Font("Calibri", 14.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonProcessPages.ForeColor = System.Drawing.Color.DarkBlue
        Me.ButtonProcessPages.Location = New System.Drawing.Point(9, 138)
        Me.ButtonProcessPages.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonProcessPages.Name = "ButtonProcessPages"
        Me.ButtonProcessPages.Size = New System.Drawing.Size(320, 38)
        Me.ButtonProcessPages.TabIndex = 4
        Me.ButtonProcessPages.Text = "3. Click to Generate Concordance Table"
        Me.ButtonProcessPages.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonProcessPages.UseVisualStyleBackColor = True
        '
        'ContextMenuStripListItem
        '
        Me.ContextMenuStripListItem.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStripListItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.DeleteToolStripMenuItem})
        Me.ContextMenuStripListItem.Name = "ContextMenuStripListItem"
        Me.ContextMenuStripListItem.Size = New System.Drawing.Size(122, 52)
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(121, 24)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(121, 24)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ContextMenuRTB
        '
        Me.ContextMenuRTB.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.UnDoToolStripMenuItem, Me.SelectAllToolStripMenuItem, Me.ToolStripMenuItemFormat})
        Me.ContextMenuRTB.Name = "ContextMenuRichText"
        Me.ContextMenuRTB.Size = New System.Drawing.Size(165, 136)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Enabled = False
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Enabled = False
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Enabled = False
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'UnDoToolStripMenuItem
        '
        Me.UnDoToolStripMenuItem.Enabled = False
        Me.UnDoToolStripMenuItem.Name = "UnDoToolStripMenuItem"
        Me.UnDoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UnDoToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.UnDoToolStripMenuItem.Text = "UnDo"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Enabled = False
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'ToolStripMenuItemFormat
        '
        Me.ToolStripMenuItemFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BoldToolStripMenuItem, Me.UnderlineToolStripMenuItem, Me.ItalicToolStripMenuItem})
        Me.ToolStripMenuItemFormat.Name = "ToolStripMenuItemFormat"
        Me.ToolStripMenuItemFormat.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItemFormat.Text = "Format"
        '
        'BoldToolStripMenuItem
        '
        Me.BoldToolStripMenuItem.Name = "BoldToolStripMenuItem"
        Me.BoldToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.BoldToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.BoldToolStripMenuItem.Text = "Bold"
        '
        'UnderlineToolStripMenuItem
        '
        Me.UnderlineToolStripMenuItem.Name = "UnderlineToolStripMenuItem"
        Me.UnderlineToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.UnderlineToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.UnderlineToolStripMenuItem.Text = "Underline"
        '
        'ItalicToolStripMenuItem
        '
        Me.ItalicToolStripMenuItem.Name = "ItalicToolStripMenuItem"
        Me.ItalicToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.ItalicToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ItalicToolStripMenuItem.Text = "Italic"
        '
        'OpenFileDialogDocument2Index
        '
        Me.OpenFileDialogDocument2Index.DefaultExt = "docx"
        Me.OpenFileDialogDocument2Index.Filter = "Word Documents|*.docx|All files|*.*"
        Me.OpenFileDialogDocument2Index.Title = "Please Select Document to Index"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label2.Location = New System.Drawing.Point(15, 93)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(320, 38)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "2. Set the KeyPhrase Density (per page):"
        '
        'NumericUpDownKeyPhraseDensity
        '
        Me.NumericUpDownKeyPhraseDensity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumericUpDownKeyPhraseDensity.Enabled = False
        Me.NumericUpDownKeyPhraseDensity.ForeColor = System.Drawing.Color.DarkBlue
        Me.NumericUpDownKeyPhraseDensity.Location = New System.Drawing.Point(330, 99)
        Me.NumericUpDownKeyPhraseDensity.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericUpDownKeyPhraseDensity.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumericUpDownKeyPhraseDensity.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.NumericUpDownKeyPhraseDensity.Name = "NumericUpDownKeyPhraseDensity"
        Me.NumericUpDownKeyPhraseDensity.Size = New System.Drawing.Size(46, 26)
        Me.NumericUpDownKeyPhraseDensity.TabIndex = 10
        Me.NumericUpDownKeyPhraseDensity.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'LabelSelectedDocument
        '
        Me.LabelSelectedDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSelectedDocument.AutoEllipsis = True
        Me.LabelSelectedDocument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSelectedDocument.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSelectedDocument.ForeColor = System.Drawing.Color.Black
        Me.LabelSelectedDocument.Location = New System.Drawing.Point(250, 38)
        Me.LabelSelectedDocument.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelSelectedDocument.Name = "LabelSelectedDocument"
        Me.LabelSelectedDocument.Size = New System.Drawing.Size(811, 52)
        Me.LabelSelectedDocument.TabIndex = 12
        Me.LabelSelectedDocument.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelStatus
        '
        Me.LabelStatus.AutoSize = True
        Me.LabelStatus.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelStatus.ForeColor = System.Drawing.Color.DarkBlue
        Me.LabelStatus.Location = New System.Drawing.Point(327, 146)
        Me.LabelStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(225, 23)
        Me.LabelStatus.TabIndex = 14
        Me.LabelStatus.Text = "Building Concordance List ..."
        Me.LabelStatus.Visible = False
        '
        'PictureBoxaldaVik
        '
        Me.PictureBoxaldaVik.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxaldaVik.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxaldaVik.Image = My.Resources.Resources.TheDocumentIndexGeneratorBlue75
        Me.PictureBoxaldaVik.Location = New System.Drawing.Point(799, 0)
        Me.PictureBoxaldaVik.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxaldaVik.Name = "PictureBoxaldaVik"
        Me.PictureBoxaldaVik.Size = New System.Drawing.Size(386, 58)
        Me.PictureBoxaldaVik.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxaldaVik.TabIndex = 17
        Me.PictureBoxaldaVik.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SystemToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 3, 0, 3)
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip1.Size = New System.Drawing.Size(131, 31)
        Me.MenuStrip1.TabIndex = 19
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'SystemToolStripMenuItem
        '
        Me.SystemToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActivityLogToolStripMenuItem, Me.SetUpToolStripMenuItem})
        Me.SystemToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SystemToolStripMenuItem.ForeColor = System.Drawing.Color.DarkBlue
        Me.SystemToolStripMenuItem.Name = "SystemToolStripMenuItem"
        Me.SystemToolStripMenuItem.Size = New System.Drawing.Size(67, 25)
        Me.SystemToolStripMenuItem.Text = "System"
        '
        'ActivityLogToolStripMenuItem
        '
        Me.ActivityLogToolStripMenuItem.ForeColor = System.Drawing.Color.DarkBlue
        Me.ActivityLogToolStripMenuItem.Name = "ActivityLogToolStripMenuItem"
        Me.ActivityLogToolStripMenuItem.Size = New System.Drawing.Size(206, 24)
        Me.ActivityLogToolStripMenuItem.Text = "aldaVik Activity Log"
        '
        'SetUpToolStripMenuItem
        '
        Me.SetUpToolStripMenuItem.ForeColor = System.Drawing.Color.DarkBlue
        Me.SetUpToolStripMenuItem.Name = "SetUpToolStripMenuItem"
        Me.SetUpToolStripMenuItem.Size = New System.Drawing.Size(206, 24)
        Me.SetUpToolStripMenuItem.Text = "Set Up"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OnlineHelpToolStripMenuItem, Me.AboutDocumentIndexGeneratorToolStripMenuItem, Me.LicenseAgreementToolStripMenuItem})
        Me.HelpToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpToolStripMenuItem.ForeColor = System.Drawing.Color.DarkBlue
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(54, 25)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'OnlineHelpToolStripMenuItem
        '
        Me.OnlineHelpToolStripMenuItem.ForeColor = System.Drawing.Color.DarkBlue
        Me.OnlineHelpToolStripMenuItem.Name = "OnlineHelpToolStripMenuItem"
        Me.OnlineHelpToolStripMenuItem.Size = New System.Drawing.Size(342, 26)
        Me.OnlineHelpToolStripMenuItem.Text = "Online Help"
        '
        'AboutDocumentIndexGeneratorToolStripMenuItem
        '
        Me.AboutDocumentIndexGeneratorToolStripMenuItem.ForeColor = System.Drawing.Color.DarkBlue
        Me.AboutDocumentIndexGeneratorToolStripMenuItem.Name = "AboutDocumentIndexGeneratorToolStripMenuItem"
        Me.AboutDocumentIndexGeneratorToolStripMenuItem.Size = New System.Drawing.Size(342, 26)
        Me.AboutDocumentIndexGeneratorToolStripMenuItem.Text = "About The Document Index Generator"
        '
        'LicenseAgreementToolStripMenuItem
        '
        Me.LicenseAgreementToolStripMenuItem.ForeColor = System.Drawing.Color.DarkBlue
        Me.LicenseAgreementToolStripMenuItem.Name = "LicenseAgreementToolStripMenuItem"
        Me.LicenseAgreementToolStripMenuItem.Size = New System.Drawing.Size(342, 26)
        Me.LicenseAgreementToolStripMenuItem.Text = "License Agreement"
        '
        'ButtonMerge
        '
        Me.ButtonMerge.AutoSize = True
        Me.ButtonMerge.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonMerge.Enabled = False
        Me.ButtonMerge.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ButtonMerge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonMerge.Font = New System.Drawing.Font("Calibri", 14.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonMerge.ForeColor = System.Drawing.Color.DarkBlue
        Me.ButtonMerge.Location = New System.Drawing.Point(9, 183)
        Me.ButtonMerge.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonMerge.Name = "ButtonMerge"
        Me.ButtonMerge.Size = New System.Drawing.Size(299, 38)
        Me.ButtonMerge.TabIndex = 20
        Me.ButtonMerge.Text = "4. Click to Create Index in Document"
        Me.ButtonMerge.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonMerge.UseVisualStyleBackColor = True
        '
        'LabelMergeStatus
        '
        Me.LabelMergeStatus.AutoSize = True
        Me.LabelMergeStatus.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMergeStatus.ForeColor = System.Drawing.Color.DarkBlue
        Me.LabelMergeStatus.Location = New System.Drawing.Point(327, 191)
        Me.LabelMergeStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelMergeStatus.Name = "LabelMergeStatus"
        Me.LabelMergeStatus.Size = New System.Drawing.Size(164, 23)
        Me.LabelMergeStatus.TabIndex = 21
        Me.LabelMergeStatus.Text = "Paging Document ..."
        Me.LabelMergeStatus.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.BackColorFrom = System.Drawing.Color.Empty
        Me.ProgressBar1.BlockColor = System.Drawing.Color.DarkBlue
        Me.ProgressBar1.BorderColor = System.Drawing.Color.DarkBlue
        Me.ProgressBar1.BorderType = Dbi.enumBorderType.Round
        Me.ProgressBar1.CenterBackColor = System.Drawing.Color.Empty
        Me.ProgressBar1.CenterBorderColor = System.Drawing.Color.Empty
        Me.ProgressBar1.ChangeColor = System.Drawing.Color.DarkBlue
        Me.ProgressBar1.CircleBorderColor = System.Drawing.Color.Empty
        Me.ProgressBar1.DisplayStyle = Dbi.WinControl.Meter.enumDisplayStyle.Progress
        Me.ProgressBar1.DisplayText = False
        Me.ProgressBar1.ForeColor = System.Drawing.Color.DarkBlue
        Me.ProgressBar1.Location = New System.Drawing.Point(559, 146)
        Me.ProgressBar1.MaskColor = System.Drawing.Color.Empty
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.PathBackColor = System.Drawing.Color.Empty
        Me.ProgressBar1.PathBorderColor = System.Drawing.Color.Empty
        Me.ProgressBar1.Size = New System.Drawing.Size(617, 23)
        Me.ProgressBar1.TabIndex = 22
        Me.ProgressBar1.Text = "DbiMeter1"
        Me.ProgressBar1.TextType = Dbi.WinControl.Meter.enumTextType.Percentage
        Me.ProgressBar1.Visible = False
        '
        'TabControlOutput
        '
        Me.TabControlOutput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlOutput.BorderColor = System.Drawing.Color.LightSlateGray
        Me.TabControlOutput.BorderColorTo = System.Drawing.Color.DarkBlue
        Me.TabControlOutput.Controls.Add(Me.TabPage4)
        Me.TabControlOutput.Controls.Add(Me.TabPage5)
        Me.TabControlOutput.Controls.Add(Me.TabPage6)
        Me.TabControlOutput.Controls.Add(Me.TabPageErrors)
        Me.TabControlOutput.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControlOutput.ForeColor = System.Drawing.Color.DarkBlue
        Me.TabControlOutput.HighlightColorFrom = System.Drawing.Color.DarkBlue
        Me.TabControlOutput.HighlightColorTo = System.Drawing.Color.DarkBlue
        Me.TabControlOutput.HotTrack = True
        Me.TabControlOutput.Location = New System.Drawing.Point(9, 230)
        Me.TabControlOutput.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControlOutput.MaskColor = System.Drawing.Color.Empty
        Me.TabControlOutput.Name = "TabControlOutput"
        Me.TabControlOutput.PageBorder = Dbi.WinControl.Tabs.enumPageBorder.None
        Me.TabControlOutput.PageColorType = Dbi.WinControl.Tabs.enumPageColorType.ColorTable
        Me.TabControlOutput.SelectedBackColor = System.Drawing.Color.White
        Me.TabControlOutput.SelectedBorderColor = System.Drawing.Color.Empty
        Me.TabControlOutput.SelectedFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControlOutput.SelectedForeColor = System.Drawing.Color.Empty
        Me.TabControlOutput.SelectedSizeOffset = New System.Drawing.Point(2, 2)
        Me.TabControlOutput.ShadowColorDark = System.Drawing.Color.White
        Me.TabControlOutput.ShadowColorLight = System.Drawing.Color.White
        Me.TabControlOutput.Size = New System.Drawing.Size(1167, 420)
        Me.TabControlOutput.TabBackColor = System.Drawing.Color.White
        Me.TabControlOutput.TabBackColorTo = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.TabControlOutput.TabBorder = Dbi.WinControl.Tabs.enumTabBorder.Both
        Me.TabControlOutput.TabBorderColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.TabControlOutput.TabFillType = Dbi.enumFillType.Gradient
        Me.TabControlOutput.TabIndex = 23
        Me.TabControlOutput.TabMargin = 2
        Me.TabControlOutput.Tabs.Add(Me.TabPage4)
        Me.TabControlOutput.Tabs.Add(Me.TabPage5)
        Me.TabControlOutput.Tabs.Add(Me.TabPage6)
        Me.TabControlOutput.Tabs.Add(Me.TabPageErrors)
        Me.TabControlOutput.TabStyle = Dbi.WinControl.Tabs.enumTabStyle.WinformPS
        Me.TabControlOutput.TabWidth = 150
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.White
        Me.TabPage4.Controls.Add(Me.LabelFindColumn2)
        Me.TabPage4.Controls.Add(Me.TextBoxFindColumn2)
        Me.TabPage4.Controls.Add(Me.LabelFindColumn1)
        Me.TabPage4.Controls.Add(Me.TextBoxFindColumn1)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.DbiListConcordance)
        Me.TabPage4.Location = New System.Drawing.Point(4, 35)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1159, 381)
        Me.TabPage4.TabBackColor = System.Drawing.Color.Empty
        Me.TabPage4.TabBackColorTo = System.Drawing.Color.Empty
        Me.TabPage4.TabBorderColor = System.Drawing.Color.Empty
        Me.TabPage4.TabFillType = Dbi.enumFillType.Solid
        Me.TabPage4.TabForeColor = System.Drawing.Color.Empty
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Title = "Concordance Table"
        '
        'LabelFindColumn2
        '
        Me.LabelFindColumn2.AutoSize = True
        Me.LabelFindColumn2.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelFindColumn2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFindColumn2.ForeColor = System.Drawing.Color.White
        Me.LabelFindColumn2.Location = New System.Drawing.Point(608, 37)
        Me.LabelFindColumn2.Name = "LabelFindColumn2"
        Me.LabelFindColumn2.Size = New System.Drawing.Size(42, 19)
        Me.LabelFindColumn2.TabIndex = 6
        Me.LabelFindColumn2.Text = "Find:"
        '
        'TextBoxFindColumn2
        '
        Me.TextBoxFindColumn2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxFindColumn2.Enabled = False
        Me.TextBoxFindColumn2.Location = New System.Drawing.Point(656, 38)
        Me.TextBoxFindColumn2.Name = "TextBoxFindColumn2"
        Me.TextBoxFindColumn2.Size = New System.Drawing.Size(499, 18)
        Me.TextBoxFindColumn2.TabIndex = 5
        '
        'LabelFindColumn1
        '
        Me.LabelFindColumn1.AutoSize = True
        Me.LabelFindColumn1.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelFindColumn1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFindColumn1.ForeColor = System.Drawing.Color.White
        Me.LabelFindColumn1.Location = New System.Drawing.Point(3, 37)
        Me.LabelFindColumn1.Name = "LabelFindColumn1"
        Me.LabelFindColumn1.Size = New System.Drawing.Size(42, 19)
        Me.LabelFindColumn1.TabIndex = 4
        Me.LabelFindColumn1.Text = "Find:"
        '
        'TextBoxFindColumn1
        '
        Me.TextBoxFindColumn1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxFindColumn1.Enabled = False
        Me.TextBoxFindColumn1.Location = New System.Drawing.Point(48, 38)
        Me.TextBoxFindColumn1.Name = "TextBoxFindColumn1"
        Me.TextBoxFindColumn1.Size = New System.Drawing.Size(550, 18)
        Me.TextBoxFindColumn1.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(492, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Double Click in the second column to Edit, right click item to Add or Delete"
        '
        'DbiListConcordance
        '
        Me.DbiListConcordance.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DbiListConcordance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.DbiListConcordance.BorderType = Dbi.enumBorderType.UltraFlat
        dbiColumnItem1.BackColor = System.Drawing.Color.Empty
        dbiColumnItem1.BackColorTo = System.Drawing.Color.Empty
        dbiColumnItem1.ForeColor = System.Drawing.Color.Empty
        dbiColumnItem1.Format.BackColor = System.Drawing.Color.Empty
        dbiColumnItem1.Format.BackColorTo = System.Drawing.Color.Empty
        dbiColumnItem1.Format.ForeColor = System.Drawing.Color.Empty
        dbiColumnItem1.Sortable = True
        dbiColumnItem1.Text = "Word/Phrase To Include In Index"
        dbiColumnItem1.Width = 600
        dbiColumnItem2.BackColor = System.Drawing.Color.Empty
        dbiColumnItem2.BackColorTo = System.Drawing.Color.Empty
        dbiColumnItem2.ForeColor = System.Drawing.Color.Empty
        dbiColumnItem2.Format.BackColor = System.Drawing.Color.Empty
        dbiColumnItem2.Format.BackColorTo = System.Drawing.Color.Empty
        dbiColumnItem2.Format.ForeColor = System.Drawing.Color.Empty
        dbiColumnItem2.Sortable = True
        dbiColumnItem2.Text = "How Word/Phrase Appears in Index"
        dbiColumnItem2.Width = 400
        Me.DbiListConcordance.Columns.Add(dbiColumnItem1)
        Me.DbiListConcordance.Columns.Add(dbiColumnItem2)
        Me.DbiListConcordance.DisplayTitle = True
        Me.DbiListConcordance.EditAutoSize = False
        Me.DbiListConcordance.HeaderBackColor = System.Drawing.Color.White
        Me.DbiListConcordance.HeaderBackColorMiddle = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(167, Byte), Integer))
        Me.DbiListConcordance.HeaderBackColorTo = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(143, Byte), Integer))
        Me.DbiListConcordance.HeaderBorder = Dbi.enumBorderType.Round
        Me.DbiListConcordance.HeaderDownColor = System.Drawing.Color.LightGray
        Me.DbiListConcordance.HeaderFont = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiListConcordance.HeaderForeColor = System.Drawing.Color.DarkBlue
        Me.DbiListConcordance.HeaderOverColor = System.Drawing.Color.White
        Me.DbiListConcordance.LabelEdit = True
        Me.DbiListConcordance.Location = New System.Drawing.Point(0, 27)
        Me.DbiListConcordance.Margin = New System.Windows.Forms.Padding(0)
        Me.DbiListConcordance.Name = "DbiListConcordance"
        Me.DbiListConcordance.PreColumnBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.DbiListConcordance.PreColumnBackColorTo = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(143, Byte), Integer))
        Me.DbiListConcordance.PreColumnBorder = Dbi.enumBorderType.Round
        Me.DbiListConcordance.PreColumnFillType = Dbi.enumFillType.Gradient
        Me.DbiListConcordance.PreSelectBackColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(143, Byte), Integer))
        Me.DbiListConcordance.PreSelectBorder = Dbi.enumBorderType.Solid
        Me.DbiListConcordance.SelectedBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DbiListConcordance.SelectedBackColorTo = System.Drawing.Color.Empty
        Me.DbiListConcordance.SelectedForeColor = System.Drawing.Color.Black
        Me.DbiListConcordance.Size = New System.Drawing.Size(1159, 348)
        Me.DbiListConcordance.TabIndex = 1
        Me.DbiListConcordance.TextAntiAlias = True
        Me.DbiListConcordance.TitleAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DbiListConcordance.TitleBackColor = System.Drawing.Color.DarkBlue
        Me.DbiListConcordance.TitleBorder = Dbi.enumBorderType.Round
        Me.DbiListConcordance.TitleFont = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiListConcordance.TitleForeColor = System.Drawing.Color.White
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.White
        Me.TabPage5.Controls.Add(Me.RichTextBoxPagedDocument)
        Me.TabPage5.Location = New System.Drawing.Point(4, 35)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1159, 381)
        Me.TabPage5.TabBackColor = System.Drawing.Color.Empty
        Me.TabPage5.TabBackColorTo = System.Drawing.Color.Empty
        Me.TabPage5.TabBorderColor = System.Drawing.Color.Empty
        Me.TabPage5.TabFillType = Dbi.enumFillType.Solid
        Me.TabPage5.TabForeColor = System.Drawing.Color.Empty
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Title = "Paged Document"
        '
        'RichTextBoxPagedDocument
        '
        Me.RichTextBoxPagedDocument.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBoxPagedDocument.ContextMenuStrip = Me.ContextMenuRTB
        Me.RichTextBoxPagedDocument.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBoxPagedDocument.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxPagedDocument.Margin = New System.Windows.Forms.Padding(5)
        Me.RichTextBoxPagedDocument.Name = "RichTextBoxPagedDocument"
        Me.RichTextBoxPagedDocument.Size = New System.Drawing.Size(1159, 381)
        Me.RichTextBoxPagedDocument.TabIndex = 2
        Me.RichTextBoxPagedDocument.Text = ""
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.White
        Me.TabPage6.Controls.Add(Me.RichTextBoxKeyPhrases)
        Me.TabPage6.Location = New System.Drawing.Point(4, 35)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(1159, 381)
        Me.TabPage6.TabBackColor = System.Drawing.Color.Empty
        Me.TabPage6.TabBackColorTo = System.Drawing.Color.Empty
        Me.TabPage6.TabBorderColor = System.Drawing.Color.Empty
        Me.TabPage6.TabFillType = Dbi.enumFillType.Solid
        Me.TabPage6.TabForeColor = System.Drawing.Color.Empty
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Title = "Key Phrases by Page"
        '
        'RichTextBoxKeyPhrases
        '
        Me.RichTextBoxKeyPhrases.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBoxKeyPhrases.ContextMenuStrip = Me.ContextMenuRTB
        Me.RichTextBoxKeyPhrases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBoxKeyPhrases.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxKeyPhrases.Margin = New System.Windows.Forms.Padding(5)
        Me.RichTextBoxKeyPhrases.Name = "RichTextBoxKeyPhrases"
        Me.RichTextBoxKeyPhrases.Size = New System.Drawing.Size(1159, 381)
        Me.RichTextBoxKeyPhrases.TabIndex = 4
        Me.RichTextBoxKeyPhrases.Text = ""
        '
        'TabPageErrors
        '
        Me.TabPageErrors.BackColor = System.Drawing.Color.White
        Me.TabPageErrors.Controls.Add(Me.RichTextBoxErrors)
        Me.TabPageErrors.Location = New System.Drawing.Point(4, 35)
        Me.TabPageErrors.Name = "TabPageErrors"
        Me.TabPageErrors.Size = New System.Drawing.Size(1159, 381)
        Me.TabPageErrors.TabBackColor = System.Drawing.Color.Empty
        Me.TabPageErrors.TabBackColorTo = System.Drawing.Color.Empty
        Me.TabPageErrors.TabBorderColor = System.Drawing.Color.Empty
        Me.TabPageErrors.TabFillType = Dbi.enumFillType.Solid
        Me.TabPageErrors.TabForeColor = System.Drawing.Color.Empty
        Me.TabPageErrors.TabIndex = 3
        Me.TabPageErrors.Title = "Errors"
        '
        'RichTextBoxErrors
        '
        Me.RichTextBoxErrors.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBoxErrors.ContextMenuStrip = Me.ContextMenuRTB
        Me.RichTextBoxErrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBoxErrors.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxErrors.Margin = New System.Windows.Forms.Padding(5)
        Me.RichTextBoxErrors.Name = "RichTextBoxErrors"
        Me.RichTextBoxErrors.Size = New System.Drawing.Size(1159, 381)
        Me.RichTextBoxErrors.TabIndex = 5
        Me.RichTextBoxErrors.Text = ""
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1185, 661)
        Me.Controls.Add(Me.LabelStatus)
        Me.Controls.Add(Me.TabControlOutput)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.LabelMergeStatus)
        Me.Controls.Add(Me.ButtonMerge)
        Me.Controls.Add(Me.LabelSelectedDocument)
        Me.Controls.Add(Me.PictureBoxaldaVik)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.NumericUpDownKeyPhraseDensity)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonSelectDocument)
        Me.Controls.Add(Me.ButtonProcessPages)
        Me.Font = New System.Drawing.Font("Calibri", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.DarkBlue
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "The Document Index Generator"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ContextMenuStripListItem.ResumeLayout(False)
        Me.ContextMenuRTB.ResumeLayout(False)
        CType(Me.NumericUpDownKeyPhraseDensity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxaldaVik, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.TabControlOutput, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.TabPage4, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.TabPage4, System.Windows.Forms.Control).PerformLayout()
        CType(Me.TabPage5, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.TabPage6, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.TabPageErrors, System.Windows.Forms.Control).ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonSelectDocument As System.Windows.Forms.Button
    Friend WithEvents ButtonProcessPages As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialogDocument2Index As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownKeyPhraseDensity As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelSelectedDocument As System.Windows.Forms.Label
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents ContextMenuRTB As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnDoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BoldToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnderlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItalicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBoxaldaVik As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetUpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutDocumentIndexGeneratorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivityLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicenseAgreementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripListItem As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonMerge As System.Windows.Forms.Button
    Friend WithEvents LabelMergeStatus As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As Dbi.WinControl.Meter.dbiMeter
    Friend WithEvents TabControlOutput As Dbi.WinControl.Tabs.dbiTabs
    Friend WithEvents TabPage4 As Dbi.WinControl.Tabs.TabPage
    Friend WithEvents TabPage5 As Dbi.WinControl.Tabs.TabPage
    Friend WithEvents TabPage6 As Dbi.WinControl.Tabs.TabPage
    Friend WithEvents TabPageErrors As Dbi.WinControl.Tabs.TabPage
    Friend WithEvents DbiListConcordance As Dbi.WinControl.List.dbiList
    Friend WithEvents RichTextBoxPagedDocument As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBoxKeyPhrases As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBoxErrors As System.Windows.Forms.RichTextBox
    Friend WithEvents LabelFindColumn2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFindColumn2 As System.Windows.Forms.TextBox
    Friend WithEvents LabelFindColumn1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFindColumn1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
