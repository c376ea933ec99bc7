<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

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
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShowStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmActions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAddFrom = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFinanceReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssFile = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbSearch = New System.Windows.Forms.ToolStripButton()
        Me.tsbClear = New System.Windows.Forms.ToolStripButton()
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.tsbAddFrom = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.tssTools = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.tsbFinanceReports = New System.Windows.Forms.ToolStripButton()
        Me.tsbExit = New System.Windows.Forms.ToolStripButton()
        Me.scMain = New System.Windows.Forms.SplitContainer()
        Me.tvMenu = New System.Windows.Forms.TreeView()
        Me.ssMain = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.msMain.SuspendLayout()
        Me.tsMain.SuspendLayout()
        CType(Me.scMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scMain.Panel1.SuspendLayout()
        Me.scMain.SuspendLayout()
        Me.ssMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmActions, Me.tsmReports, Me.tsmHelp})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(984, 24)
        Me.msMain.TabIndex = 0
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPrintScreen, Me.tsmShowStatus, Me.tssFile, Me.tsmExit})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Text = "&File"
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeyDisplayString = "F11"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Text = "&Print screen"
        '
        'tsmShowStatus
        '
        Me.tsmShowStatus.Name = "tsmShowStatus"
        Me.tsmShowStatus.ShortcutKeyDisplayString = "Ctrl+F12"
        Me.tsmShowStatus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.tsmShowStatus.Text = "Show &status"
        '
        'tsmExit
        '
        Me.tsmExit.Name = "tsmExit"
        Me.tsmExit.ShortcutKeyDisplayString = "F12"
        Me.tsmExit.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmExit.Text = "E&xit"
        '
        'tsmActions
        '
        Me.tsmActions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSearch, Me.tsmClear, Me.tsmAdd, Me.tsmAddFrom, Me.tsmDelete})
        Me.tsmActions.Name = "tsmActions"
        Me.tsmActions.Text = "&Actions"
        '
        'tsmSearch
        '
        Me.tsmSearch.Name = "tsmSearch"
        Me.tsmSearch.ShortcutKeyDisplayString = "F3"
        Me.tsmSearch.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.tsmSearch.Text = "&Search"
        '
        'tsmClear
        '
        Me.tsmClear.Name = "tsmClear"
        Me.tsmClear.ShortcutKeyDisplayString = "Ctrl+F1"
        Me.tsmClear.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.tsmClear.Text = "&Clear"
        '
        'tsmAdd
        '
        Me.tsmAdd.Name = "tsmAdd"
        Me.tsmAdd.ShortcutKeyDisplayString = "Ctrl+F6"
        Me.tsmAdd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmAdd.Text = "&Add"
        '
        'tsmAddFrom
        '
        Me.tsmAddFrom.Name = "tsmAddFrom"
        Me.tsmAddFrom.ShortcutKeyDisplayString = "Shift+F6"
        Me.tsmAddFrom.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmAddFrom.Text = "Add &from selected"
        '
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.ShortcutKeyDisplayString = "Ctrl+F8"
        Me.tsmDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F8), System.Windows.Forms.Keys)
        Me.tsmDelete.Text = "&Delete selected"
        '
        'tsmReports
        '
        Me.tsmReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFinanceReports})
        Me.tsmReports.Name = "tsmReports"
        Me.tsmReports.Text = "&Reports"
        '
        'tsmFinanceReports
        '
        Me.tsmFinanceReports.Name = "tsmFinanceReports"
        Me.tsmFinanceReports.ShortcutKeyDisplayString = "F5"
        Me.tsmFinanceReports.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsmFinanceReports.Text = "&Finance Reports"
        '
        'tsmHelp
        '
        Me.tsmHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAbout})
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.Text = "&Help"
        '
        'tsmAbout
        '
        Me.tsmAbout.Name = "tsmAbout"
        Me.tsmAbout.Text = "&About"
        '
        'tssFile
        '
        Me.tssFile.Name = "tssFile"
        '
        'tsMain
        '
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSearch, Me.tsbClear, Me.tsbAdd, Me.tsbAddFrom, Me.tsbDelete, Me.tssTools, Me.tsbPrintScreen, Me.tsbFinanceReports, Me.tsbExit})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(984, 25)
        Me.tsMain.TabIndex = 1
        '
        'tsbSearch
        '
        Me.tsbSearch.Name = "tsbSearch"
        Me.tsbSearch.Text = "Search"
        '
        'tsbClear
        '
        Me.tsbClear.Name = "tsbClear"
        Me.tsbClear.Text = "Clear"
        '
        'tsbAdd
        '
        Me.tsbAdd.Name = "tsbAdd"
        Me.tsbAdd.Text = "Add"
        '
        'tsbAddFrom
        '
        Me.tsbAddFrom.Name = "tsbAddFrom"
        Me.tsbAddFrom.Text = "Add from selected"
        '
        'tsbDelete
        '
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Text = "Delete selected"
        '
        'tssTools
        '
        Me.tssTools.Name = "tssTools"
        '
        'tsbPrintScreen
        '
        Me.tsbPrintScreen.Name = "tsbPrintScreen"
        Me.tsbPrintScreen.Text = "Print screen"
        '
        'tsbFinanceReports
        '
        Me.tsbFinanceReports.Name = "tsbFinanceReports"
        Me.tsbFinanceReports.Text = "Finance Reports"
        '
        'tsbExit
        '
        Me.tsbExit.Name = "tsbExit"
        Me.tsbExit.Text = "Exit"
        '
        'scMain
        '
        Me.scMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.scMain.Location = New System.Drawing.Point(0, 49)
        Me.scMain.Name = "scMain"
        '
        'scMain.Panel1
        '
        Me.scMain.Panel1.Controls.Add(Me.tvMenu)
        Me.scMain.Size = New System.Drawing.Size(984, 590)
        Me.scMain.SplitterDistance = 260
        Me.scMain.TabIndex = 2
        '
        'tvMenu
        '
        Me.tvMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvMenu.HideSelection = False
        Me.tvMenu.Location = New System.Drawing.Point(0, 0)
        Me.tvMenu.Name = "tvMenu"
        Me.tvMenu.ShowNodeToolTips = True
        Me.tvMenu.Size = New System.Drawing.Size(260, 590)
        Me.tvMenu.TabIndex = 0
        '
        'ssMain
        '
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus})
        Me.ssMain.Location = New System.Drawing.Point(0, 639)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(984, 22)
        Me.ssMain.TabIndex = 3
        '
        'tslStatus
        '
        Me.tslStatus.AutoSize = False
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(969, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.scMain)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.msMain)
        Me.MainMenuStrip = Me.msMain
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Warrants"
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.scMain.Panel1.ResumeLayout(False)
        CType(Me.scMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scMain.ResumeLayout(False)
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents msMain As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmActions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAddFrom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFinanceReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssFile As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAddFrom As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssTools As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbFinanceReports As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents scMain As System.Windows.Forms.SplitContainer
    Friend WithEvents tvMenu As System.Windows.Forms.TreeView
    Friend WithEvents ssMain As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
End Class
