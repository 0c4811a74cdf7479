Imports System.Reflection

' Tests of the editor with its add-ins, through frmMain as the program joins them.
Public Class frmMainTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit creates a new instance of this class for each test, so every test gets a fresh form
    ''' with an empty plugin list, and Dispose releases it afterwards.
    ''' </summary>
    Private ReadOnly frm As New frmMain

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
    End Sub

    ' Runs act while a timer hands the first window it opens to answer (by default: closes it);
    ' returns that window's title, or Nothing when none opened.
    Private Function Modal(ByVal act As Action, Optional ByVal answer As Action(Of Form) = Nothing) As String
        Dim title As String = Nothing
        ' This is a Windows Forms timer, so Tick runs only while this thread pumps messages, as a
        ' modal dialog or message box opened inside act does. It checks every 50 ms until such a
        ' window appears.
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     If f IsNot frm Then
                                         ' The timer stops before answering, so a later tick
                                         ' cannot catch the same window again while answer is
                                         ' still running.
                                         tmr.Stop()
                                         title = f.Text
                                         If answer Is Nothing Then f.Close() Else answer(f)
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        act()
        ' The timer is stopped again for the case where no window opened, so it cannot reach forms
        ' from a later call. In that case title stays Nothing.
        tmr.Stop()
        Return title
    End Function

    Private Function LoadMyPlug() As String
        ' The example add-in shows a window when it loads, and Modal closes it and returns its
        ' title.
        Return Modal(Sub() frm.LoadPlugins(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PluginExPlugins.dll")))
    End Function

    Private Sub LoadRecorder()
        ' Calls is Shared and so outlives each test, so it is cleared first to hold only this
        ' test's calls.
        Recorder.Calls.Clear()
        ' This loads the test assembly itself, so the plugins are the ones declared beside
        ' Recorder.
        frm.LoadPlugins(GetType(Recorder).Assembly.Location)
    End Sub

    Private Sub Type(ByVal text As String)
        For Each c As Char In text
            ' Setting SelectedText inserts one character at the caret, so TextChanged fires once
            ' per keystroke, as it does when the user types.
            frm.rtbMain.SelectedText = c
        Next
    End Sub

    Private Function ColorAt(ByVal start As Integer) As Color
        ' SelectionColor reports the colour of the one selected character.
        frm.rtbMain.Select(start, 1)
        Return frm.rtbMain.SelectionColor
    End Function

    ' Opens the Add-ins menu, as a click on it does.
    Private Sub OpenAddins()
        ' OnPopup is protected, so it is called by reflection to raise Popup, which rebuilds
        ' mnuUnload from the plugin list.
        GetType(MenuItem).GetMethod("OnPopup", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.mnuAddins, {EventArgs.Empty})
    End Sub

    Private Shared Function Texts(ByVal items As Menu.MenuItemCollection) As String
        Return String.Join("|", items.Cast(Of MenuItem).Select(Function(m) m.Text))
    End Function

    Private Shared Function Find(ByVal f As Form, ByVal name As String) As Control
        ' Find also searches nested controls, and indexing with (0) throws when no control has
        ' that name.
        Return f.Controls.Find(name, True)(0)
    End Function

    ' Fills in the options dialog and leaves it by button.
    Private Shared Function Answer(ByVal keyword As String, ByVal button As String) As Action(Of Form)
        Return Sub(f)
                   Find(f, "txtKey").Text = keyword
                   DirectCast(Find(f, button), Button).PerformClick()
               End Sub
    End Function

    <Fact> Public Sub StartShowsMenusToolbarStatusBarAndEditor()
        Assert.Equal("&File|&Add-ins", Texts(frm.Menu.MenuItems))
        Assert.Equal("E&xit", Texts(frm.mnuFile.MenuItems))
        Assert.Equal("&Load...|&Unload|-", Texts(frm.mnuAddins.MenuItems))
        Assert.False(frm.mnuLine.Visible)
        Assert.Same(frm.ilMain, frm.tbMain.ImageList)
        Assert.Same(frm, frm.sbMain.Parent)
        Assert.Equal(DockStyle.Fill, frm.rtbMain.Dock)
    End Sub

    <Fact> Public Sub LoadingMyPlugWelcomesAndAddsItsMenuItemAndButton()
        Assert.Equal("OnLoad", LoadMyPlug())
        Assert.True(frm.mnuLine.Visible)
        ' Index 3 comes after Load..., Unload and the separator.
        Assert.Equal("Example Plugin", frm.mnuAddins.MenuItems(3).Text)
        Assert.Equal(1, frm.ilMain.Images.Count)
        Assert.Equal(0, frm.tbMain.Buttons(0).ImageIndex)
    End Sub

    <Fact> Public Sub LoadingCreatesOnlyPublicConcretePlugins()
        LoadRecorder()
        ' One entry shows that only Recorder was created: HiddenPlugin is Friend and so not
        ' exported, and AbstractPlugin is MustInherit.
        Assert.Equal({"Load UserAction"}, Recorder.Calls)
    End Sub

    <Fact> Public Sub TypingColoursTheKeywordInAnyCaseNearTheCaret()
        LoadMyPlug()
        ' In "a KEYword keyword", the first match spans 2 to 8 and the second spans 10 to 16. The
        ' status names 10, the match nearest the caret.
        Type("a KEYword keyword")
        Assert.Equal("Keyword found at 10", frm.sbMain.Text)
        Assert.Equal(Color.Red, ColorAt(2))
        Assert.Equal(Color.Red, ColorAt(16))
        Assert.NotEqual(Color.Red, ColorAt(0))
    End Sub

    <Fact> Public Sub NoMatchOrEmptyTextChangesNothing()
        LoadMyPlug()
        Type("no match")
        frm.rtbMain.Clear()
        Assert.Equal("", frm.sbMain.Text)
    End Sub

    <Fact> Public Sub OptionsFromTheMenuShowTheValuesAndOkWritesThemBack()
        LoadMyPlug()
        Dim shown As String = Nothing
        Modal(Sub() frm.mnuAddins.MenuItems(3).PerformClick(),
              Sub(f)
                  ' BackColor.Name gives "Red" for Color.Red.
                  shown = Find(f, "txtKey").Text & " " & Find(f, "pnlColor").BackColor.Name
                  Answer("foo", "btnOk")(f)
              End Sub)
        Assert.Equal("Keyword Red", shown)
        Type("FOO")
        ' After OK the keyword is foo, so typed FOO matches at 0 regardless of case.
        Assert.Equal("foo found at 0", frm.sbMain.Text)
    End Sub

    <Fact> Public Sub OptionsFromTheToolbarButtonCancelChangesNothing()
        LoadMyPlug()
        Dim click As New ToolBarButtonClickEventArgs(frm.tbMain.Buttons(0))
        ' OnButtonClick is protected, so reflection raises the toolbar's ButtonClick for the
        ' add-in's button at index 0.
        Assert.Equal("Example Plugin Options", Modal(Sub() GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.tbMain, {click}), Answer("foo", "btnCancel")))
        Type("foo keyword")
        ' Cancel kept the keyword, so "keyword" is found at 4, after "foo ".
        Assert.Equal("Keyword found at 4", frm.sbMain.Text)
    End Sub

    <Fact> Public Sub UnloadTellsThePickedPluginAndDropsIt()
        LoadMyPlug()
        LoadRecorder()
        OpenAddins()
        Assert.Equal("Example Plugin|Recorder", Texts(frm.mnuUnload.MenuItems))
        ' Items follow the order of the list, so item 1 is Recorder. Its OnUnload opens no window.
        Assert.Null(Modal(Sub() frm.mnuUnload.MenuItems(1).PerformClick()))
        Assert.Equal({"Load UserAction", "Unload UserAction"}, Recorder.Calls)
        OpenAddins()
        ' Once Recorder is removed, Example Plugin moves up to item 0.
        Assert.Equal("OnUnload", Modal(Sub() frm.mnuUnload.MenuItems(0).PerformClick()))
        OpenAddins()
        Assert.Equal(0, frm.mnuUnload.MenuItems.Count)
    End Sub

    <Fact> Public Sub ExitUnloadsEachPluginSilently()
        ' The form is shown so its handle exists and the Close from Exit raises FormClosed.
        frm.Show()
        LoadMyPlug()
        LoadRecorder()
        Assert.Null(Modal(Sub() frm.mnuExit.PerformClick()))
        ' On exit Recorder is told ApplicationAction, not UserAction.
        Assert.Equal({"Load UserAction", "Unload ApplicationAction"}, Recorder.Calls)
    End Sub

    <Fact> Public Sub PluginApiAddsImagesButtonsAndMenuItems()
        Dim plug As New Recorder
        plug.Intialize(frm.mnuMain, frm.tbMain, frm.sbMain, frm.rtbMain)
        ' The image list starts empty, so the first image gets index 0.
        Assert.Equal(0, plug.AddImageToList(New Bitmap(16, 16)))
        plug.AddButtonToToolbar(New ToolBarButton, New Bitmap(16, 16))
        ' The button's own image was added second, so it takes index 1.
        Assert.Equal(1, frm.tbMain.Buttons(0).ImageIndex)
        Dim byPath As New MenuItem("by path"), topLevel As New MenuItem("top level")
        ' The path 1, 0 walks from the Add-ins item to its Load... item, and the new item goes
        ' into that item's submenu.
        plug.AddMenuItemToMenu(byPath, 1, 0)
        plug.AddMenuItemToMenu(topLevel)
        Assert.Same(byPath, frm.mnuLoad.MenuItems(0))
        ' With no path, the item becomes top level after File and Add-ins.
        Assert.Same(topLevel, frm.mnuMain.MenuItems(2))
        Assert.Equal("Recorder", plug.ToString)
    End Sub
End Class
