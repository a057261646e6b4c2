''' <summary>
''' Stand-in for the Windows Script Host shell (COM interop IWshRuntimeLibrary), which cannot be
''' had here: only the members that IOHelper calls. A shortcut is saved as a small text file.
''' </summary>
Public Class WshShell
    Public Function CreateShortcut(ByVal PathLink As String) As Object
        Return New IWshShortcut(PathLink)
    End Function
End Class

Public Class IWshShortcut
    Private ReadOnly _FullName As String
    Public Property TargetPath As String
    Public Property Description As String

    Public Sub New(ByVal FullName As String)
        _FullName = FullName
    End Sub

    Public Sub Save()
        IO.File.WriteAllLines(_FullName, {"TargetPath=" & TargetPath, "Description=" & Description})
    End Sub
End Class
