' Stand-in for Windows Script Host's COM library (IWshRuntimeLibrary), which does not exist off
' Windows. Only the members the program calls: CreateShortcut, TargetPath, IconLocation and Save,
' which writes the shortcut as a plain text file naming its target and icon.
Namespace Global.IWshRuntimeLibrary
    Public Class IWshShell_ClassClass
        Public Function CreateShortcut(ByVal PathLink As String) As Object
            Return New IWshShortcut_Class(PathLink)
        End Function
    End Class

    Public Class IWshShortcut_Class
        Private ReadOnly mPath As String
        Public TargetPath As String = ""
        Public IconLocation As String = ""

        Friend Sub New(ByVal path As String)
            mPath = path
        End Sub

        Public Sub Save()
            System.IO.File.WriteAllText(mPath, "[InternetShortcut]" & vbCrLf & "URL=file://" & TargetPath & vbCrLf & "IconFile=" & IconLocation & vbCrLf)
        End Sub
    End Class
End Namespace
