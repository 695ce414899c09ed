' Stand-in for the Windows Script Host's interop types (IWshRuntimeLibrary), which need COM.
' Only what frmMain.CreateShortCutOnDesktop calls: Save writes the shortcut's values as plain
' text lines at its path, and fails as Windows would where the folder is missing.

Namespace Global.IWshRuntimeLibrary

    Friend Class WshShellClass
        Public Function CreateShortcut(ByVal PathLink As String) As Object
            Return New IWshShortcut(PathLink)
        End Function
    End Class

    Friend Class IWshShortcut
        Public ReadOnly FullName As String
        Public TargetPath As String
        Public WindowStyle As Integer
        Public Description As String
        Public WorkingDirectory As String
        Public IconLocation As String

        Public Sub New(ByVal PathLink As String)
            FullName = PathLink
        End Sub

        Public Sub Save()
            System.IO.File.WriteAllLines(FullName, New String() {"TargetPath=" & TargetPath, "WindowStyle=" & WindowStyle, _
                "Description=" & Description, "WorkingDirectory=" & WorkingDirectory, "IconLocation=" & IconLocation})
        End Sub
    End Class

End Namespace
