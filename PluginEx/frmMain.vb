Public Class frmMain
    Inherits System.Windows.Forms.Form
    Private plugins As New List(Of Plugin)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Creates each public, non-abstract Plugin class in the assembly at path, hands it the menu,
    ''' toolbar, status bar and editor, and tells it that the user loaded it.
    ''' </summary>
    Public Sub LoadPlugins(ByVal path As String)
        For Each t As Type In Reflection.Assembly.LoadFrom(path).GetExportedTypes()
            If t.IsSubclassOf(GetType(Plugin)) AndAlso Not t.IsAbstract Then
                Dim plug As Plugin = DirectCast(Activator.CreateInstance(t), Plugin)
                plug.Intialize(mnuMain, tbMain, sbMain, rtbMain)
                plug.OnLoad(Me, New Plugin.ModeEventArgs(Plugin.ModeEventArgs.Modes.UserAction))
                plugins.Add(plug)
            End If
        Next
    End Sub

    Private Sub mnuLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoad.Click
        ofdPlugin.InitialDirectory = My.Application.Info.DirectoryPath
        If ofdPlugin.ShowDialog() = DialogResult.OK Then
            LoadPlugins(ofdPlugin.FileName)
        End If
    End Sub

    Private Sub mnuAddins_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddins.Popup
        ' One item per loaded add-in, in the order of the list, so an item's Index picks its add-in.
        mnuUnload.MenuItems.Clear()
        For Each plug As Plugin In plugins
            mnuUnload.MenuItems.Add(plug.ToString, AddressOf mnuUnloadPlugin_Click)
        Next
    End Sub

    Private Sub mnuUnloadPlugin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim plug As Plugin = plugins(DirectCast(sender, MenuItem).Index)
        plug.OnUnload(Me, New Plugin.ModeEventArgs(Plugin.ModeEventArgs.Modes.UserAction))
        plugins.Remove(plug)
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As System.Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        For Each plug As Plugin In plugins
            plug.OnUnload(Me, New Plugin.ModeEventArgs(Plugin.ModeEventArgs.Modes.ApplicationAction))
        Next
    End Sub
End Class
