' Plugins of the tests' own, for the host to find in this assembly: only Recorder may be created.
Public Class Recorder
    Inherits Plugin
    Public Shared Calls As New List(Of String)
    Public Sub New()
        MyBase.New("Recorder")
    End Sub
    Public Overrides Sub OnLoad(ByVal sender As Object, ByVal e As ModeEventArgs)
        Calls.Add("Load " & e.Mode.ToString)
    End Sub
    Public Overrides Sub OnUnload(ByVal sender As Object, ByVal e As ModeEventArgs)
        Calls.Add("Unload " & e.Mode.ToString)
    End Sub
End Class

Public MustInherit Class AbstractPlugin
    Inherits Plugin
    Public Sub New()
        MyBase.New("Abstract")
    End Sub
End Class

Friend Class HiddenPlugin
    Inherits Recorder
End Class
