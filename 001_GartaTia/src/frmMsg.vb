''' <summary>
''' The program's message box: the text, OK, and Cancel when the buttons are OKCancel.
''' ReturnVal is True only when OK was chosen.
''' </summary>
Public Class frmMsg
    Inherits System.Windows.Forms.Form

    Friend WithEvents labMsg As New Label
    Friend WithEvents BtnOk As New Button
    Friend WithEvents BtnCancel As New Button
    ''' <summary>
    ''' This starts as False, so closing with the title bar's close box gives the same result as
    ''' Cancel.
    ''' </summary>
    Public ReturnVal As Boolean = False

    Public Sub New(ByVal strmsg As String, Optional ByVal BtnStyle As MessageBoxButtons = MessageBoxButtons.OK)
        MyBase.New()
        Me.Text = "提示"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(360, 150)
        labMsg.Location = New Point(16, 16)
        labMsg.Size = New Size(328, 80)
        labMsg.Text = strmsg
        BtnOk.Text = "确定"
        BtnCancel.Text = "取消"
        ' Any style other than OKCancel, such as YesNo, shows OK alone.
        BtnCancel.Visible = (BtnStyle = MessageBoxButtons.OKCancel)
        If BtnCancel.Visible Then
            ' The two 75-pixel buttons span 96 to 265, whose midpoint 180.5 is about the middle of
            ' the 360-pixel client width.
            BtnOk.Location = New Point(96, 108)
            BtnCancel.Location = New Point(190, 108)
        Else
            ' A lone button at 142 spans 142 to 217, which centres it at 179.5.
            BtnOk.Location = New Point(142, 108)
        End If
        Me.AcceptButton = BtnOk
        Me.CancelButton = BtnCancel
        Me.Controls.AddRange(New Control() {labMsg, BtnOk, BtnCancel})
    End Sub

    Private Sub BtnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        ' Both handlers set ReturnVal before Close, so the caller can read it once the dialog has
        ' closed.
        ReturnVal = True
        Close()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ReturnVal = False
        Close()
    End Sub
End Class
