<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFlexConsole
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFlexConsole))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ManagementConsole = New System.Windows.Forms.TabPage()
        Me.txtVersion = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdTransferSReads = New System.Windows.Forms.Button()
        Me.cmdTransferInv = New System.Windows.Forms.Button()
        Me.cmdTransferTC = New System.Windows.Forms.Button()
        Me.cmdTransferInvD = New System.Windows.Forms.Button()
        Me.cmdTransferOrdD = New System.Windows.Forms.Button()
        Me.cmdTransferOrd = New System.Windows.Forms.Button()
        Me.EventLog = New System.Windows.Forms.TabPage()
        Me.txtCnt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grid = New DevExpress.XtraGrid.GridControl()
        Me.dgv = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tspClose = New System.Windows.Forms.ToolStripButton()
        Me.tspExit = New System.Windows.Forms.ToolStripButton()
        Me.tspStop = New System.Windows.Forms.ToolStripButton()
        Me.tspStart = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.statusbarlbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PLinqInstantFeedbackSource1 = New DevExpress.Data.PLinq.PLinqInstantFeedbackSource()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.ManagementConsole.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.EventLog.SuspendLayout()
        CType(Me.grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.ManagementConsole)
        Me.TabControl1.Controls.Add(Me.EventLog)
        Me.TabControl1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TabControl1.Location = New System.Drawing.Point(12, 32)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(752, 418)
        Me.TabControl1.TabIndex = 0
        '
        'ManagementConsole
        '
        Me.ManagementConsole.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ManagementConsole.Controls.Add(Me.txtVersion)
        Me.ManagementConsole.Controls.Add(Me.GroupBox1)
        Me.ManagementConsole.Location = New System.Drawing.Point(4, 24)
        Me.ManagementConsole.Name = "ManagementConsole"
        Me.ManagementConsole.Padding = New System.Windows.Forms.Padding(3)
        Me.ManagementConsole.Size = New System.Drawing.Size(744, 390)
        Me.ManagementConsole.TabIndex = 0
        Me.ManagementConsole.Text = "Management Console"
        '
        'txtVersion
        '
        Me.txtVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtVersion.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVersion.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVersion.Location = New System.Drawing.Point(6, 6)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.ReadOnly = True
        Me.txtVersion.Size = New System.Drawing.Size(327, 19)
        Me.txtVersion.TabIndex = 7
        Me.txtVersion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBox1.Controls.Add(Me.cmdTransferSReads)
        Me.GroupBox1.Controls.Add(Me.cmdTransferInv)
        Me.GroupBox1.Controls.Add(Me.cmdTransferTC)
        Me.GroupBox1.Controls.Add(Me.cmdTransferInvD)
        Me.GroupBox1.Controls.Add(Me.cmdTransferOrdD)
        Me.GroupBox1.Controls.Add(Me.cmdTransferOrd)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(256, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(232, 299)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Transfer Options"
        '
        'cmdTransferSReads
        '
        Me.cmdTransferSReads.ForeColor = System.Drawing.Color.Black
        Me.cmdTransferSReads.Location = New System.Drawing.Point(22, 241)
        Me.cmdTransferSReads.Name = "cmdTransferSReads"
        Me.cmdTransferSReads.Size = New System.Drawing.Size(189, 28)
        Me.cmdTransferSReads.TabIndex = 5
        Me.cmdTransferSReads.Text = "Transfer SReads"
        Me.cmdTransferSReads.UseVisualStyleBackColor = True
        '
        'cmdTransferInv
        '
        Me.cmdTransferInv.ForeColor = System.Drawing.Color.Black
        Me.cmdTransferInv.Location = New System.Drawing.Point(22, 29)
        Me.cmdTransferInv.Name = "cmdTransferInv"
        Me.cmdTransferInv.Size = New System.Drawing.Size(189, 28)
        Me.cmdTransferInv.TabIndex = 0
        Me.cmdTransferInv.Text = "Transfer Invoices"
        Me.cmdTransferInv.UseVisualStyleBackColor = True
        '
        'cmdTransferTC
        '
        Me.cmdTransferTC.ForeColor = System.Drawing.Color.Black
        Me.cmdTransferTC.Location = New System.Drawing.Point(22, 207)
        Me.cmdTransferTC.Name = "cmdTransferTC"
        Me.cmdTransferTC.Size = New System.Drawing.Size(189, 28)
        Me.cmdTransferTC.TabIndex = 4
        Me.cmdTransferTC.Text = "Transfer Time Clock Logs"
        Me.cmdTransferTC.UseVisualStyleBackColor = True
        '
        'cmdTransferInvD
        '
        Me.cmdTransferInvD.ForeColor = System.Drawing.Color.Black
        Me.cmdTransferInvD.Location = New System.Drawing.Point(22, 61)
        Me.cmdTransferInvD.Name = "cmdTransferInvD"
        Me.cmdTransferInvD.Size = New System.Drawing.Size(189, 28)
        Me.cmdTransferInvD.TabIndex = 1
        Me.cmdTransferInvD.Text = "Transfer Invoice Details"
        Me.cmdTransferInvD.UseVisualStyleBackColor = True
        '
        'cmdTransferOrdD
        '
        Me.cmdTransferOrdD.ForeColor = System.Drawing.Color.Black
        Me.cmdTransferOrdD.Location = New System.Drawing.Point(22, 146)
        Me.cmdTransferOrdD.Name = "cmdTransferOrdD"
        Me.cmdTransferOrdD.Size = New System.Drawing.Size(189, 28)
        Me.cmdTransferOrdD.TabIndex = 3
        Me.cmdTransferOrdD.Text = "Transfer Sales Order Details"
        Me.cmdTransferOrdD.UseVisualStyleBackColor = True
        '
        'cmdTransferOrd
        '
        Me.cmdTransferOrd.ForeColor = System.Drawing.Color.Black
        Me.cmdTransferOrd.Location = New System.Drawing.Point(22, 114)
        Me.cmdTransferOrd.Name = "cmdTransferOrd"
        Me.cmdTransferOrd.Size = New System.Drawing.Size(189, 28)
        Me.cmdTransferOrd.TabIndex = 2
        Me.cmdTransferOrd.Text = "Transfer Sales Orders"
        Me.cmdTransferOrd.UseVisualStyleBackColor = True
        '
        'EventLog
        '
        Me.EventLog.BackColor = System.Drawing.Color.Transparent
        Me.EventLog.Controls.Add(Me.txtCnt)
        Me.EventLog.Controls.Add(Me.Label1)
        Me.EventLog.Controls.Add(Me.grid)
        Me.EventLog.Location = New System.Drawing.Point(4, 24)
        Me.EventLog.Name = "EventLog"
        Me.EventLog.Padding = New System.Windows.Forms.Padding(3)
        Me.EventLog.Size = New System.Drawing.Size(744, 390)
        Me.EventLog.TabIndex = 1
        Me.EventLog.Text = "Event Log"
        '
        'txtCnt
        '
        Me.txtCnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtCnt.BackColor = System.Drawing.Color.Ivory
        Me.txtCnt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCnt.Location = New System.Drawing.Point(101, 363)
        Me.txtCnt.Name = "txtCnt"
        Me.txtCnt.ReadOnly = True
        Me.txtCnt.Size = New System.Drawing.Size(114, 21)
        Me.txtCnt.TabIndex = 2
        Me.txtCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 366)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "No. of Records"
        '
        'grid
        '
        Me.grid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid.Location = New System.Drawing.Point(6, 6)
        Me.grid.MainView = Me.dgv
        Me.grid.Name = "grid"
        Me.grid.Size = New System.Drawing.Size(732, 352)
        Me.grid.TabIndex = 0
        Me.grid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgv})
        '
        'dgv
        '
        Me.dgv.Appearance.CustomizationFormHint.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.CustomizationFormHint.Options.UseFont = True
        Me.dgv.Appearance.DetailTip.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.DetailTip.Options.UseFont = True
        Me.dgv.Appearance.EvenRow.BackColor = System.Drawing.Color.Lavender
        Me.dgv.Appearance.EvenRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.EvenRow.Options.UseBackColor = True
        Me.dgv.Appearance.EvenRow.Options.UseFont = True
        Me.dgv.Appearance.FilterPanel.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.FilterPanel.Options.UseFont = True
        Me.dgv.Appearance.FocusedCell.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.FocusedCell.Options.UseFont = True
        Me.dgv.Appearance.FocusedRow.BackColor = System.Drawing.Color.RoyalBlue
        Me.dgv.Appearance.FocusedRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
        Me.dgv.Appearance.FocusedRow.Options.UseBackColor = True
        Me.dgv.Appearance.FocusedRow.Options.UseFont = True
        Me.dgv.Appearance.FocusedRow.Options.UseForeColor = True
        Me.dgv.Appearance.FooterPanel.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.FooterPanel.Options.UseFont = True
        Me.dgv.Appearance.GroupFooter.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.GroupFooter.Options.UseFont = True
        Me.dgv.Appearance.GroupPanel.Font = New System.Drawing.Font("Arial", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgv.Appearance.GroupPanel.Options.UseFont = True
        Me.dgv.Appearance.GroupPanel.Options.UseForeColor = True
        Me.dgv.Appearance.GroupRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.GroupRow.Options.UseFont = True
        Me.dgv.Appearance.HeaderPanel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgv.Appearance.HeaderPanel.Options.UseFont = True
        Me.dgv.Appearance.HideSelectionRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.HideSelectionRow.Options.UseFont = True
        Me.dgv.Appearance.OddRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.OddRow.Options.UseFont = True
        Me.dgv.Appearance.Preview.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.Preview.Options.UseFont = True
        Me.dgv.Appearance.Row.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.Row.Options.UseFont = True
        Me.dgv.Appearance.SelectedRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.SelectedRow.ForeColor = System.Drawing.Color.RoyalBlue
        Me.dgv.Appearance.SelectedRow.Options.UseFont = True
        Me.dgv.Appearance.SelectedRow.Options.UseForeColor = True
        Me.dgv.Appearance.ViewCaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv.Appearance.ViewCaption.BorderColor = System.Drawing.Color.Black
        Me.dgv.Appearance.ViewCaption.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.ViewCaption.Options.UseBackColor = True
        Me.dgv.Appearance.ViewCaption.Options.UseBorderColor = True
        Me.dgv.Appearance.ViewCaption.Options.UseFont = True
        Me.dgv.Appearance.ViewCaption.Options.UseForeColor = True
        Me.dgv.AppearancePrint.EvenRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.EvenRow.Options.UseFont = True
        Me.dgv.AppearancePrint.FilterPanel.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.FilterPanel.Options.UseFont = True
        Me.dgv.AppearancePrint.FooterPanel.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.FooterPanel.Options.UseFont = True
        Me.dgv.AppearancePrint.GroupFooter.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.GroupFooter.Options.UseFont = True
        Me.dgv.AppearancePrint.GroupRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.GroupRow.Options.UseFont = True
        Me.dgv.AppearancePrint.HeaderPanel.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.HeaderPanel.Options.UseFont = True
        Me.dgv.AppearancePrint.Lines.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.Lines.Options.UseFont = True
        Me.dgv.AppearancePrint.OddRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.OddRow.Options.UseFont = True
        Me.dgv.AppearancePrint.Preview.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.Preview.Options.UseFont = True
        Me.dgv.AppearancePrint.Row.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.Row.Options.UseFont = True
        Me.dgv.GridControl = Me.grid
        Me.dgv.GroupPanelText = "Event Log: Hover Over Column Headers for Advanced Filtering Options"
        Me.dgv.Name = "dgv"
        Me.dgv.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.dgv.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.dgv.OptionsBehavior.Editable = False
        Me.dgv.OptionsBehavior.ReadOnly = True
        Me.dgv.OptionsView.ColumnAutoWidth = False
        Me.dgv.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.dgv.OptionsView.EnableAppearanceEvenRow = True
        Me.dgv.OptionsView.EnableAppearanceOddRow = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tspClose, Me.tspExit, Me.tspStop, Me.tspStart})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(776, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tspClose
        '
        Me.tspClose.ForeColor = System.Drawing.Color.White
        Me.tspClose.Image = CType(resources.GetObject("tspClose.Image"), System.Drawing.Image)
        Me.tspClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tspClose.Name = "tspClose"
        Me.tspClose.Size = New System.Drawing.Size(56, 22)
        Me.tspClose.Text = "Close"
        '
        'tspExit
        '
        Me.tspExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tspExit.ForeColor = System.Drawing.Color.White
        Me.tspExit.Image = CType(resources.GetObject("tspExit.Image"), System.Drawing.Image)
        Me.tspExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tspExit.Name = "tspExit"
        Me.tspExit.Size = New System.Drawing.Size(46, 22)
        Me.tspExit.Text = "Exit"
        '
        'tspStop
        '
        Me.tspStop.ForeColor = System.Drawing.Color.White
        Me.tspStop.Image = CType(resources.GetObject("tspStop.Image"), System.Drawing.Image)
        Me.tspStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tspStop.Name = "tspStop"
        Me.tspStop.Size = New System.Drawing.Size(175, 22)
        Me.tspStop.Text = "Stop All Scheduled Transfers"
        '
        'tspStart
        '
        Me.tspStart.ForeColor = System.Drawing.Color.White
        Me.tspStart.Image = CType(resources.GetObject("tspStart.Image"), System.Drawing.Image)
        Me.tspStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tspStart.Name = "tspStart"
        Me.tspStart.Size = New System.Drawing.Size(187, 22)
        Me.tspStart.Text = "Restart All Scheduled Transfers"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusbarlbl})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 465)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(776, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'statusbarlbl
        '
        Me.statusbarlbl.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.statusbarlbl.Name = "statusbarlbl"
        Me.statusbarlbl.Size = New System.Drawing.Size(203, 17)
        Me.statusbarlbl.Text = "ElroNix Data Management Console"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "ElroNix Connect: Flex Console"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip
        '
        Me.ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsOpen, Me.tsExit})
        Me.ContextMenuStrip.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip.Size = New System.Drawing.Size(104, 48)
        Me.ContextMenuStrip.Text = "Menu"
        '
        'tsOpen
        '
        Me.tsOpen.Name = "tsOpen"
        Me.tsOpen.Size = New System.Drawing.Size(103, 22)
        Me.tsOpen.Text = "Open"
        '
        'tsExit
        '
        Me.tsExit.Name = "tsExit"
        Me.tsExit.Size = New System.Drawing.Size(103, 22)
        Me.tsExit.Text = "Exit"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 600000
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 630000
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 900000
        '
        'Timer4
        '
        Me.Timer4.Enabled = True
        Me.Timer4.Interval = 930000
        '
        'Timer5
        '
        Me.Timer5.Enabled = True
        Me.Timer5.Interval = 3600000
        '
        'Timer6
        '
        Me.Timer6.Enabled = True
        Me.Timer6.Interval = 3800000
        '
        'FrmFlexConsole
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(776, 487)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmFlexConsole"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ElroNix Connect: Flex Console 8.1.0.0"
        Me.TabControl1.ResumeLayout(False)
        Me.ManagementConsole.ResumeLayout(False)
        Me.ManagementConsole.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.EventLog.ResumeLayout(False)
        Me.EventLog.PerformLayout()
        CType(Me.grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ManagementConsole As System.Windows.Forms.TabPage
    Friend WithEvents EventLog As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tspClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdTransferSReads As System.Windows.Forms.Button
    Friend WithEvents cmdTransferInv As System.Windows.Forms.Button
    Friend WithEvents cmdTransferTC As System.Windows.Forms.Button
    Friend WithEvents cmdTransferInvD As System.Windows.Forms.Button
    Friend WithEvents cmdTransferOrdD As System.Windows.Forms.Button
    Friend WithEvents cmdTransferOrd As System.Windows.Forms.Button
    Friend WithEvents statusbarlbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents grid As DevExpress.XtraGrid.GridControl
    Friend WithEvents dgv As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PLinqInstantFeedbackSource1 As DevExpress.Data.PLinq.PLinqInstantFeedbackSource
    Friend WithEvents txtCnt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tspExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents Timer6 As System.Windows.Forms.Timer
    Friend WithEvents tspStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents tspStart As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox

End Class
