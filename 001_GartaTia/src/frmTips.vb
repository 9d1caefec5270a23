' Dialog that shows, one per row in a list view, the semicolon-separated entries looked up for a
' given string, and closes when its button is clicked.
Option Strict On
Option Explicit On 

Imports System.Windows.Forms


Public Class frmTips

    Public Checked As String = ""

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化
    End Sub
    Public Sub New(ByVal zs As String)
        MyBase.New()
        ' Any failure in the lookup or the filling jumps to Over, which shows Err.Description;
        ' items added before the failure stay listed.
        On Error GoTo Over
        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化
        Dim zhusu As String
        zhusu = cfsv.GetLowAccompany(zs)
        ' "a;b;" yields "a", "b" and an empty row, since Split keeps empty entries.
        Dim arr() As String = zhusu.Split(New Char() {";"c})
        Dim ar As String
        For Each ar In arr
            lvdoctors.Items.Add(ar)
        Next
Over:
        If Err.Number <> 0 Then
            CFMsgBox("导致该错误可能的原因是：" + Err.Description, System.Windows.Forms.MessageBoxButtons.OK)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
