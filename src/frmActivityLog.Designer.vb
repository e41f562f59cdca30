<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActivityLog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmActivityLog))
        Me.DbiListActivityLog = New Dbi.WinControl.List.dbiList()
        Me.DbiDropDateFrom = New Dbi.WinControl.DropDate.dbiDropDate()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DbiDropDateTo = New Dbi.WinControl.DropDate.dbiDropDate()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonPrintList = New System.Windows.Forms.Button()
        Me.TimerFirstDraw = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.PurgeHistoryFilleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurgeRecordsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DbiListActivityLog
        '
        Me.DbiListActivityLog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DbiListActivityLog.BodyForeColor = System.Drawing.Color.DarkBlue
        Me.DbiListActivityLog.BorderType = Dbi.enumBorderType.Flat
        Me.DbiListActivityLog.DisplayHeader = False
        Me.DbiListActivityLog.DisplayTitle = True
        Me.DbiListActivityLog.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiListActivityLog.HeaderBackColor = System.Drawing.Color.Black
        Me.DbiListActivityLog.HeaderFont = New System.Drawing.Font("Calibri", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiListActivityLog.HeaderForeColor = System.Drawing.Color.White
        Me.DbiListActivityLog.ItemDragColor = System.Drawing.Color.DarkBlue
        Me.DbiListActivityLog.ItemHeaderForeColor = System.Drawing.Color.DarkBlue
        Me.DbiListActivityLog.Location = New System.Drawing.Point(16, 66)
        Me.DbiListActivityLog.Margin = New System.Windows.Forms.Padding(4)
        Me.DbiListActivityLog.Name = "DbiListActivityLog"
        Me.DbiListActivityLog.PrintPageSettings = CType(resources.GetObject("DbiListActivityLog.PrintPageSettings"), Dbi.WinControl.List.dbiPageSettings)
        Me.DbiListActivityLog.Size = New System.Drawing.Size(951, 482)
        Me.DbiListActivityLog.TabIndex = 0
        Me.DbiListActivityLog.TextAntiAlias = True
        Me.DbiListActivityLog.TitleAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DbiListActivityLog.TitleBackColor = System.Drawing.Color.White
        Me.DbiListActivityLog.TitleBorder = Dbi.enumBorderType.Flat
        Me.DbiListActivityLog.TitleFont = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiListActivityLog.TitleForeColor = System.Drawing.Color.DarkBlue
        Me.DbiListActivityLog.TitleText = "aldaVik Activity"
        '
        'DbiDropDateFrom
        '
        Me.DbiDropDateFrom.BorderColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.BorderType = Dbi.enumBorderType.Sunken
        Me.DbiDropDateFrom.Calendar.BorderColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.Calendar.Button.BackColor = System.Drawing.Color.Transparent
        Me.DbiDropDateFrom.Calendar.Button.BackColorTo = System.Drawing.Color.Transparent
        Me.DbiDropDateFrom.Calendar.Button.BorderColor = System.Drawing.Color.White
        Me.DbiDropDateFrom.Calendar.Button.BorderDown = Dbi.enumBorderType.Flat
        Me.DbiDropDateFrom.Calendar.Button.BorderType = Dbi.enumBorderType.Flat
        Me.DbiDropDateFrom.Calendar.Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateFrom.Calendar.Button.ForeColor = System.Drawing.Color.White
        Me.DbiDropDateFrom.Calendar.Button.OverColor = System.Drawing.Color.Empty
        Me.DbiDropDateFrom.Calendar.Button.OverColorTo = System.Drawing.Color.Empty
        Me.DbiDropDateFrom.Calendar.FillColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.Calendar.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateFrom.Calendar.ForeColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.Calendar.HeaderColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.Calendar.HeaderLine = False
        Me.DbiDropDateFrom.Calendar.HeaderLineColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.Calendar.SelectedBackColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.Calendar.SelectedBorderColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.Calendar.SelectedForeColor = System.Drawing.Color.White
        Me.DbiDropDateFrom.Calendar.TitleBackColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.Calendar.TitleFont = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateFrom.Calendar.TitleForeColor = System.Drawing.Color.White
        Me.DbiDropDateFrom.Calendar.TitleHeight = 24
        Me.DbiDropDateFrom.Calendar.TodayColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.Calendar.TodayFont = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateFrom.Calendar.TodayFormat = Dbi.enumTodayFormat.Bold
        Me.DbiDropDateFrom.Calendar.WeekendColor = System.Drawing.Color.Empty
        Me.DbiDropDateFrom.CalendarWidth = 250
        Me.DbiDropDateFrom.Date = New Date(2015, 7, 1, 0, 0, 0, 0)
        Me.DbiDropDateFrom.DropButton.ArrowType = Dbi.enumArrowType.Standard
        Me.DbiDropDateFrom.DropButton.BackColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.DropButton.BackColorTo = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.DropButton.BorderColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.DropButton.BorderDown = Dbi.enumBorderType.Sunken
        Me.DbiDropDateFrom.DropButton.BorderType = Dbi.enumBorderType.Sunken
        Me.DbiDropDateFrom.DropButton.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateFrom.DropButton.ForeColor = System.Drawing.Color.White
        Me.DbiDropDateFrom.DropButton.OverColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.DropButton.OverColorTo = System.Drawing.Color.White
        Me.DbiDropDateFrom.DropButton.VisualStyle = Dbi.WinControl.enumVisualStyle.Grade
        Me.DbiDropDateFrom.DropVisible = True
        Me.DbiDropDateFrom.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateFrom.ForeColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.IncludeDays = True
        Me.DbiDropDateFrom.Location = New System.Drawing.Point(105, 31)
        Me.DbiDropDateFrom.MonthFormat = Dbi.WinControl.DropDate.enumMonthFormat.Name
        Me.DbiDropDateFrom.Name = "DbiDropDateFrom"
        Me.DbiDropDateFrom.Size = New System.Drawing.Size(168, 30)
        Me.DbiDropDateFrom.SpinButton.ArrowType = Dbi.enumArrowType.Large1
        Me.DbiDropDateFrom.SpinButton.BackColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.SpinButton.BackColorTo = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.SpinButton.BorderColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.SpinButton.BorderDown = Dbi.enumBorderType.Sunken
        Me.DbiDropDateFrom.SpinButton.BorderType = Dbi.enumBorderType.Sunken
        Me.DbiDropDateFrom.SpinButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateFrom.SpinButton.ForeColor = System.Drawing.Color.White
        Me.DbiDropDateFrom.SpinButton.OverColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateFrom.SpinButton.OverColorTo = System.Drawing.Color.Green
        Me.DbiDropDateFrom.SpinButton.VisualStyle = Dbi.WinControl.enumVisualStyle.Grade
        Me.DbiDropDateFrom.SpinVisible = True
        Me.DbiDropDateFrom.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(12, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Activity from"
        '
        'DbiDropDateTo
        '
        Me.DbiDropDateTo.BorderColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.BorderType = Dbi.enumBorderType.Sunken
        Me.DbiDropDateTo.Calendar.BorderColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.Calendar.Button.BackColor = System.Drawing.Color.Transparent
        Me.DbiDropDateTo.Calendar.Button.BackColorTo = System.Drawing.Color.Transparent
        Me.DbiDropDateTo.Calendar.Button.BorderColor = System.Drawing.Color.White
        Me.DbiDropDateTo.Calendar.Button.BorderDown = Dbi.enumBorderType.Flat
        Me.DbiDropDateTo.Calendar.Button.BorderType = Dbi.enumBorderType.Flat
        Me.DbiDropDateTo.Calendar.Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateTo.Calendar.Button.ForeColor = System.Drawing.Color.White
        Me.DbiDropDateTo.Calendar.Button.OverColor = System.Drawing.Color.Empty
        Me.DbiDropDateTo.Calendar.Button.OverColorTo = System.Drawing.Color.Empty
        Me.DbiDropDateTo.Calendar.FillColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.Calendar.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateTo.Calendar.ForeColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.Calendar.HeaderColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.Calendar.HeaderLine = False
        Me.DbiDropDateTo.Calendar.HeaderLineColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.Calendar.SelectedBackColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.Calendar.SelectedBorderColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.Calendar.SelectedForeColor = System.Drawing.Color.White
        Me.DbiDropDateTo.Calendar.TitleBackColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.Calendar.TitleFont = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateTo.Calendar.TitleForeColor = System.Drawing.Color.White
        Me.DbiDropDateTo.Calendar.TitleHeight = 24
        Me.DbiDropDateTo.Calendar.TodayColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.Calendar.TodayFont = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateTo.Calendar.TodayFormat = Dbi.enumTodayFormat.Bold
        Me.DbiDropDateTo.Calendar.WeekendColor = System.Drawing.Color.Empty
        Me.DbiDropDateTo.CalendarWidth = 250
        Me.DbiDropDateTo.Date = New Date(2015, 7, 1, 0, 0, 0, 0)
        Me.DbiDropDateTo.DropButton.ArrowType = Dbi.enumArrowType.Standard
        Me.DbiDropDateTo.DropButton.BackColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.DropButton.BackColorTo = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.DropButton.BorderColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.DropButton.BorderDown = Dbi.enumBorderType.Sunken
        Me.DbiDropDateTo.DropButton.BorderType = Dbi.enumBorderType.Sunken
        Me.DbiDropDateTo.DropButton.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateTo.DropButton.ForeColor = System.Drawing.Color.White
        Me.DbiDropDateTo.DropButton.OverColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.DropButton.OverColorTo = System.Drawing.Color.White
        Me.DbiDropDateTo.DropButton.VisualStyle = Dbi.WinControl.enumVisualStyle.Grade
        Me.DbiDropDateTo.DropVisible = True
        Me.DbiDropDateTo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateTo.ForeColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.IncludeDays = True
        Me.DbiDropDateTo.Location = New System.Drawing.Point(307, 31)
        Me.DbiDropDateTo.MonthFormat = Dbi.WinControl.DropDate.enumMonthFormat.Name
        Me.DbiDropDateTo.Name = "DbiDropDateTo"
        Me.DbiDropDateTo.Size = New System.Drawing.Size(168, 30)
        Me.DbiDropDateTo.SpinButton.ArrowType = Dbi.enumArrowType.Large1
        Me.DbiDropDateTo.SpinButton.BackColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.SpinButton.BackColorTo = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.SpinButton.BorderColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.SpinButton.BorderDown = Dbi.enumBorderType.Sunken
        Me.DbiDropDateTo.SpinButton.BorderType = Dbi.enumBorderType.Sunken
        Me.DbiDropDateTo.SpinButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbiDropDateTo.SpinButton.ForeColor = System.Drawing.Color.White
        Me.DbiDropDateTo.SpinButton.OverColor = System.Drawing.Color.DarkBlue
        Me.DbiDropDateTo.SpinButton.OverColorTo = System.Drawing.Color.Green
        Me.DbiDropDateTo.SpinButton.VisualStyle = Dbi.WinControl.enumVisualStyle.Grade
        Me.DbiDropDateTo.SpinVisible = True
        Me.DbiDropDateTo.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label2.Location = New System.Drawing.Point(279, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 19)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "to"
        '
        'ButtonPrintList
        '
        Me.ButtonPrintList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPrintList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonPrintList.Location = New System.Drawing.Point(890, 17)
        Me.ButtonPrintList.Name = "ButtonPrintList"
        Me.ButtonPrintList.Size = New System.Drawing.Size(77, 31)
        Me.ButtonPrintList.TabIndex = 5
        Me.ButtonPrintList.Text = "Print"
        Me.ButtonPrintList.UseVisualStyleBackColor = True
        '
        'TimerFirstDraw
        '
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PurgeHistoryFilleToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(980, 29)
        Me.MenuStrip1.TabIndex = 7
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'PurgeHistoryFilleToolStripMenuItem
        '
        Me.PurgeHistoryFilleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PurgeRecordsToolStripMenuItem})
        Me.PurgeHistoryFilleToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.PurgeHistoryFilleToolStripMenuItem.ForeColor = System.Drawing.Color.DarkBlue
        Me.PurgeHistoryFilleToolStripMenuItem.Name = "PurgeHistoryFilleToolStripMenuItem"
        Me.PurgeHistoryFilleToolStripMenuItem.Size = New System.Drawing.Size(196, 25)
        Me.PurgeHistoryFilleToolStripMenuItem.Text = "Activity Log Maintenance"
        '
        'PurgeRecordsToolStripMenuItem
        '
        Me.PurgeRecordsToolStripMenuItem.ForeColor = System.Drawing.Color.DarkBlue
        Me.PurgeRecordsToolStripMenuItem.Name = "PurgeRecordsToolStripMenuItem"
        Me.PurgeRecordsToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.PurgeRecordsToolStripMenuItem.Text = "Purge Records"
        '
        'frmActivityLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(980, 561)
        Me.Controls.Add(Me.ButtonPrintList)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DbiDropDateTo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DbiDropDateFrom)
        Me.Controls.Add(Me.DbiListActivityLog)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmActivityLog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "The Index Generator - aldaVik Activity Log"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DbiListActivityLog As Dbi.WinControl.List.dbiList
    Friend WithEvents DbiDropDateFrom As Dbi.WinControl.DropDate.dbiDropDate
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DbiDropDateTo As Dbi.WinControl.DropDate.dbiDropDate
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonPrintList As System.Windows.Forms.Button
    Friend WithEvents TimerFirstDraw As System.Windows.Forms.Timer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents PurgeHistoryFilleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurgeRecordsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
