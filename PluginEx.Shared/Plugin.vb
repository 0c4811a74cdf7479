' Base class for plugins that extend a host window's main menu, toolbar, status bar and rich text
' box. A host creates a subclass with a name and then calls Intialize with those controls.
' Intialize stores the controls, adds a menu item named after the plugin under top-level menu 1
' that calls OnShowOptions, and makes item 2 of that menu visible. Subclasses override the empty
' hooks. The add helpers use the stored controls, so they only work after Intialize.
Imports System.Drawing
Imports System.Windows.Forms

Public MustInherit Class Plugin
    Private WithEvents _richtextbox As RichTextBox
    Private _Name As String
    Public ReadOnly Property Name() As String
        Get
            Return _Name
        End Get
    End Property
    Private myMenu As MenuItem
    Private _mainmenu As MainMenu, _toolbar As ToolBar, _statusbar As StatusBar
    Protected ReadOnly Property MainMenu() As MainMenu
        Get
            Return _mainmenu
        End Get
    End Property
    Protected ReadOnly Property ToolBar() As ToolBar
        Get
            Return _toolbar
        End Get
    End Property
    Protected ReadOnly Property StatusBar() As StatusBar
        Get
            Return _statusbar
        End Get
    End Property
    Protected ReadOnly Property RichTextBox() As RichTextBox
        Get
            Return _richtextbox
        End Get
    End Property
    Protected Const PluginMenuIndex As Integer = 1, PluginLineIndex As Integer = 2
    ''' <summary>
    ''' Appends the image and returns its position, which is the last index. For example, a list
    ''' holding 3 images returns 3. The toolbar must already have an ImageList.
    ''' </summary>
    Public Function AddImageToList(ByVal img As Image) As Integer
        _toolbar.ImageList.Images.Add(img)
        Return _toolbar.ImageList.Images.Count - 1
    End Function
    Public Sub AddButtonToToolbar(ByVal btn As ToolBarButton, ByVal img As Image)
        Dim imgIndex As Integer = AddImageToList(img)
        _toolbar.Buttons.Add(btn)
        btn.ImageIndex = imgIndex
    End Sub
    ''' <summary>
    ''' The first index picks a top-level menu and each later index picks a child of the previous
    ''' item, so (1, 0) adds under the first child of menu 1. If an empty array is passed
    ''' explicitly, ParentMenu stays Nothing and the final Add throws.
    ''' </summary>
    Public Sub AddMenuItemToMenu(ByVal mnu As MenuItem, ByVal ParamArray ParentIndex() As Integer)
        Dim ParentMenu As MenuItem = Nothing
        Dim firstRun As Boolean = True
        For Each index As Integer In ParentIndex
            If firstRun Then
                ParentMenu = _mainmenu.MenuItems(index)
                firstRun = False
            Else
                ParentMenu = ParentMenu.MenuItems(index)
            End If
        Next
        ParentMenu.MenuItems.Add(mnu)
    End Sub
    Public Sub AddMenuItemToMenu(ByVal mnu As MenuItem)
        _mainmenu.MenuItems.Add(mnu)
    End Sub
    ''' <summary>
    ''' Tells OnLoad and OnUnload whether the user or the application triggered the call.
    ''' </summary>
    Public Class ModeEventArgs : Inherits EventArgs
        Public Enum Modes As Integer
            UserAction = 0
            ApplicationAction = 1
        End Enum
        Public Property Mode() As Modes
        Public Sub New(ByVal mode As Modes)
            _Mode = mode
        End Sub
    End Class
    Public Overridable Sub OnLoad(ByVal sender As Object, ByVal e As ModeEventArgs)
    End Sub
    Public Overridable Sub OnUnload(ByVal sender As Object, ByVal e As ModeEventArgs)
    End Sub
    ''' <summary>
    ''' Assigning _richtextbox in Intialize hooks this handler automatically through WithEvents.
    ''' </summary>
    Public Overridable Sub OnTextChange(ByVal sender As Object, ByVal e As EventArgs) Handles _richtextbox.TextChanged
    End Sub
    Public Overridable Sub OnShowOptions(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Public Sub Intialize(ByVal mnu As MainMenu, ByVal tb As ToolBar, ByVal sb As StatusBar, ByVal rtb As RichTextBox)
        'remember them
        _mainmenu = mnu : _toolbar = tb : _statusbar = sb : _richtextbox = rtb

        'Create the menu
        myMenu = New MenuItem(_Name, AddressOf OnShowOptions)
        'Get the parent, and add the menuitem.
        Dim p As MenuItem = _mainmenu.MenuItems(PluginMenuIndex)
        p.MenuItems.Add(myMenu)
        'Check if the line turned off, if so, then turn it on.
        Dim line As MenuItem = p.MenuItems(PluginLineIndex)
        If Not line.Visible Then line.Visible = True
    End Sub
    ''' <summary>
    ''' The name becomes the menu item's text and the ToString result.
    ''' </summary>
    Public Sub New(ByVal name As String)
        _Name = name
    End Sub
    Public Overrides Function ToString() As String
        Return _Name
    End Function
End Class
