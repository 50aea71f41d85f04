' Stand-in for the Windows Script Host object model (the COM library IWshRuntimeLibrary), which
' cannot be had here. It offers only what frmEditFavorites.CreateShortCut uses, and Save writes
' the shortcut as plain text lines, one "name=value" a line, instead of a binary .lnk file.
Namespace IWshRuntimeLibrary

    Public Class WshShell
        Public Function CreateShortcut(pathLink As String) As Object
            Return New IWshShortcut(pathLink)
        End Function
    End Class

    Public Class IWshShortcut
        Private ReadOnly fullName As String
        Public Property TargetPath As String
        Public Property Arguments As String
        Public Property WorkingDirectory As String
        Public Property Description As String
        Public Property IconLocation As String
        Public Property WindowStyle As Integer

        Public Sub New(pathLink As String)
            fullName = pathLink
        End Sub

        Public Sub Save()
            IO.File.WriteAllLines(fullName, {"TargetPath=" & TargetPath, "Arguments=" & Arguments, "WorkingDirectory=" & WorkingDirectory,
                                             "Description=" & Description, "IconLocation=" & IconLocation, "WindowStyle=" & WindowStyle})
        End Sub
    End Class
End Namespace
