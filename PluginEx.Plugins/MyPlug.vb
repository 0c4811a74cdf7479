' Highlights a configurable keyword in the host's rich text box as the user types, and adds a
' toolbar button that opens an options dialog. OnLoad greets the user only for a user-initiated
' load, but adds the button on every load. OnTextChange picks a start position near the caret, and
' ChangeColor colors the first match found from there. Keyword and UseColor are shared with
' frmOptions, which writes them back when OK is pressed.
Imports PluginEx.Shared
Imports System.Text
Public Class MyPlug
    Inherits Plugin

    Private WithEvents tb As ToolBar
    Friend Keyword As String = "Keyword"
    Friend UseColor As Color = Color.Red
    Private tbbMyPlug As ToolBarButton
    Sub New()
        MyBase.New("Example Plugin")

    End Sub

    Public Overrides Sub OnShowOptions(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The dialog edits Keyword and UseColor on this instance directly, and it is disposed
        ' explicitly because closing a modal form does not dispose it.
        Dim frm As New frmOptions(Me)
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    Public Overrides Sub OnLoad(ByVal sender As Object, ByVal e As Plugin.ModeEventArgs)
        If e.Mode = PluginEx.Shared.Plugin.ModeEventArgs.Modes.UserAction Then 'The user loaded it
            Dim msg As New StringBuilder
            msg.Append("Thank you for Loading " & Name)
            msg.Append(ControlChars.NewLine)
            msg.Append("This plugin hightlights keywords set in the options.")
            msg.Append(ControlChars.NewLine)
            msg.Append("The current keyword is: " & Keyword)
            msg.Append(ControlChars.NewLine)
            msg.Append("The current color is: " & UseColor.ToString)

            MsgBox(msg.ToString, , "OnLoad")

            ' tb is hooked only when the user loads the add-in, so only then does the options
            ' button respond.
            tb = Me.ToolBar
        End If

        ' The button is added on every load, not only user-initiated ones.
        tbbMyPlug = New ToolBarButton
        tbbMyPlug.Tag = "MyPlug"
        ' load bitmap
        Dim rm As New Resources.ResourceManager("PluginEx.Plugins.Icons", System.Reflection.Assembly.GetExecutingAssembly)
        ' The "plug" entry is read as an Icon from the embedded Icons resource and converted to a
        ' bitmap.
        AddButtonToToolbar(tbbMyPlug, DirectCast(rm.GetObject("plug"), Icon).ToBitmap)
    End Sub
    Public Overrides Sub OnUnload(ByVal sender As Object, ByVal e As Plugin.ModeEventArgs)
        If e.Mode = PluginEx.Shared.Plugin.ModeEventArgs.Modes.UserAction Then 'The user unloaded it
            MsgBox("The User Unloaded Me", , "OnUnload")

        End If
    End Sub
    Private pos As Integer
    Public Overrides Sub OnTextChange(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Starting one keyword length before the caret catches a word just typed; for example,
        ' caret 10 with "Keyword" (7) gives pos 3, and caret 4 is clamped to 0.
        pos = RichTextBox.SelectionStart - Keyword.Length
        If pos < 0 Then pos = 0
        If RichTextBox.Text.Length > 0 Then
            ChangeColor(Keyword, UseColor, RichTextBox, pos)
        End If
    End Sub
    Private Sub ChangeColor(ByVal word As String, ByVal clr As Color, ByVal rtb As RichTextBox, Optional ByVal start As Integer = 0)
        ' Lowercasing both sides makes the match case-insensitive, and only the first occurrence
        ' at or after start is colored.
        Dim i As Integer = rtb.Text.ToLower.IndexOf(word.ToLower, start)
        If i > -1 Then
            ' save current values
            Dim oldStart As Integer = rtb.SelectionStart
            Dim ClearColor As Color = rtb.SelectionColor
            rtb.SelectionStart = i
            rtb.SelectionLength = word.Length
            rtb.SelectionColor = clr
            rtb.SelectionStart = oldStart
            rtb.SelectionLength = 0
            rtb.SelectionColor = ClearColor
            ' The status bar shows the zero-based index of the match.
            StatusBar.Text = word & " found at " & i
        End If

    End Sub

    Private Sub tb_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tb.ButtonClick
        ' Comparing the Tag set in OnLoad ignores the other buttons on the shared toolbar.
        If e.Button.Tag = "MyPlug" Then
            OnShowOptions(Me, EventArgs.Empty)
        End If
    End Sub
End Class
