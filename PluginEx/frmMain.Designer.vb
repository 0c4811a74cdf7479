Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddins As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLoad As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnload As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLine As System.Windows.Forms.MenuItem
    Friend WithEvents tbMain As System.Windows.Forms.ToolBar
    Friend WithEvents ilMain As System.Windows.Forms.ImageList
    Friend WithEvents sbMain As System.Windows.Forms.StatusBar
    Friend WithEvents rtbMain As System.Windows.Forms.RichTextBox
    Friend WithEvents ofdPlugin As System.Windows.Forms.OpenFileDialog
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuAddins = New System.Windows.Forms.MenuItem
        Me.mnuLoad = New System.Windows.Forms.MenuItem
        Me.mnuUnload = New System.Windows.Forms.MenuItem
        Me.mnuLine = New System.Windows.Forms.MenuItem
        Me.tbMain = New System.Windows.Forms.ToolBar
        Me.ilMain = New System.Windows.Forms.ImageList
        Me.sbMain = New System.Windows.Forms.StatusBar
        Me.rtbMain = New System.Windows.Forms.RichTextBox
        Me.ofdPlugin = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuAddins})
        '
        'mnuFile
        '
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExit})
        Me.mnuFile.Text = "&File"
        Me.mnuExit.Text = "E&xit"
        '
        'mnuAddins: Plugin.Intialize shows mnuLine when an add-in joins below it.
        '
        Me.mnuAddins.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLoad, Me.mnuUnload, Me.mnuLine})
        Me.mnuAddins.Text = "&Add-ins"
        Me.mnuLoad.Text = "&Load..."
        Me.mnuUnload.Text = "&Unload"
        Me.mnuLine.Text = "-"
        Me.mnuLine.Visible = False
        '
        'tbMain
        '
        Me.tbMain.ImageList = Me.ilMain
        Me.tbMain.Name = "tbMain"
        '
        'sbMain
        '
        Me.sbMain.Name = "sbMain"
        '
        'rtbMain
        '
        Me.rtbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbMain.Name = "rtbMain"
        '
        'ofdPlugin
        '
        Me.ofdPlugin.Filter = "Add-ins (*.dll)|*.dll"
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.rtbMain, Me.sbMain, Me.tbMain})
        Me.Menu = Me.mnuMain
        Me.Name = "frmMain"
        Me.Text = "PluginEx"
        Me.ResumeLayout(False)

    End Sub

End Class
