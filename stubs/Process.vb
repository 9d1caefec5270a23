' Stand-in for the Windows shell's open off Windows (Mono's shell-execute on Linux never reaches a
' viewer): Process.Start of a document or web address hands it to xdg-open, the desktop's opener; a
' program (.exe) starts as before through System's own Process. Compiled into GartaTia only where
' the OS is not Windows; only the members the program calls. Marked Embedded so that it stays
' GartaTia's own: assemblies that reference GartaTia (the tests) see System's Process alone.
Namespace Global.Microsoft.CodeAnalysis
    <Embedded>
    Friend NotInheritable Class EmbeddedAttribute
        Inherits Attribute
    End Class
End Namespace

Namespace Global.System.Diagnostics
    <Microsoft.CodeAnalysis.Embedded>
    Friend Class Process
        Private Shared ReadOnly Real As Type = GetType(ProcessStartInfo).Assembly.GetType("System.Diagnostics.Process")

        Public Shared Function Start(ByVal fileName As String) As Object
            Return Start(fileName, "")
        End Function

        Public Shared Function Start(ByVal fileName As String, ByVal arguments As String) As Object
            Dim info As New ProcessStartInfo(fileName, arguments)
            If Not fileName.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then
                ' The Windows shell takes "www." names as web addresses and "\" in paths.
                If fileName.StartsWith("www.", StringComparison.OrdinalIgnoreCase) Then fileName = "http://" & fileName
                If fileName.StartsWith("file:") OrElse Not fileName.Contains("://") Then fileName = fileName.Replace("\"c, "/"c)
                info = New ProcessStartInfo("xdg-open", """" & fileName & """") With {.UseShellExecute = False}
            End If
            Try
                Return Real.GetMethod("Start", New Type() {GetType(ProcessStartInfo)}).Invoke(Nothing, New Object() {info})
            Catch ex As Reflection.TargetInvocationException When TypeOf ex.InnerException Is ComponentModel.Win32Exception
                ' Nothing here opens it (no such program, no opener): the caller goes on.
                Return Nothing
            End Try
        End Function
    End Class
End Namespace
