''' <summary>
''' Modal dialog that edits MyPlug's keyword and highlight color. The plugin constructor fills the
''' fields from the plugin, OK copies them back, and Cancel closes without changes.
''' </summary>
Public Class frmOptions
    Inherits System.Windows.Forms.Form
    Private plug As MyPlug

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Sub New(ByRef plug As MyPlug)
        ' The designer constructor must run first so txtKey and pnlColor exist before they are
        ' filled.
        MyClass.New()
        Me.plug = plug
        Me.txtKey.Text = plug.Keyword
        Me.pnlColor.BackColor = plug.UseColor
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        plug.Keyword = txtKey.Text
        plug.UseColor = pnlColor.BackColor
        Me.Close()
    End Sub

    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        If fdColor.ShowDialog() = DialogResult.OK Then
            ' Only the preview panel changes here, and the plugin gets the color on OK.
            Me.pnlColor.BackColor = fdColor.Color
        End If
    End Sub
End Class
