''' <summary>
''' Logs the user on to the prescription service. curUserID is set only when the service accepts
''' the user id and password; Cancel leaves it empty.
''' </summary>
Public Class frmLogon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every control is built in code here and placed with fixed pixel bounds in New, so a moved or
    ''' added control needs its SetBounds call changed to match.
    ''' </summary>
    Friend WithEvents labUser As New Label
    Friend WithEvents labPsw As New Label
    Friend WithEvents txtUser As New TextBox
    Friend WithEvents txtPsw As New TextBox
    Friend WithEvents labInfo As New Label
    Friend WithEvents BtnOk As New Button
    Friend WithEvents BtnCancel As New Button
    ''' <summary>
    ''' True when the dialog could not be set up, so it is not shown.
    ''' </summary>
    Public Inifaild As Boolean = False

    Public Sub New()
        MyBase.New()
        Try
            Me.Text = "用户登录"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ClientSize = New Size(320, 170)
            labUser.Text = "用户名："
            labUser.SetBounds(20, 22, 70, 20)
            txtUser.SetBounds(96, 20, 200, 20)
            labPsw.Text = "密码："
            labPsw.SetBounds(20, 56, 70, 20)
            txtPsw.SetBounds(96, 54, 200, 20)
            ' The password is masked on screen only; BtnOk_Click sends it untrimmed, so leading or
            ' trailing spaces count as part of it.
            txtPsw.PasswordChar = "*"c
            labInfo.SetBounds(20, 86, 280, 36)
            labInfo.ForeColor = Color.Red
            BtnOk.Text = "登录"
            BtnOk.SetBounds(80, 130, 75, 26)
            BtnCancel.Text = "取消"
            BtnCancel.SetBounds(170, 130, 75, 26)
            ' Enter runs BtnOk_Click and Escape runs BtnCancel_Click, so both keys follow the same
            ' checks as the buttons.
            Me.AcceptButton = BtnOk
            Me.CancelButton = BtnCancel
            Me.Controls.AddRange(New Control() {labUser, txtUser, labPsw, txtPsw, labInfo, BtnOk, BtnCancel})
        Catch ex As Exception
            ' Any exception in the layout steps above stops the rest, so controls may be only
            ' partly set up when this flag is True.
            Inifaild = True
        End Try
    End Sub

    Private Sub BtnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        ' A name made only of spaces counts as empty. The password is not checked here, so an
        ' empty one is still sent.
        If Trim(txtUser.Text) = "" Then
            labInfo.Text = "请输入用户名"
            Exit Sub
        End If
        ' The cursor is reset after the Try block. The Catch swallows every exception, so the
        ' reset runs on success, on refusal and on failure alike.
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The service object is created on the first click only and then reused by every later
            ' call.
            If cfsv Is Nothing Then
                cfsv = New oblavik.ChufangService
            End If
            ' The id and the password are ciphered with the same key before they are sent.
            Dim info As oblavik.PersonalInfo = cfsv.GetPersonalInfo(Cipher(Trim(txtUser.Text), "lijfe"), Cipher(txtPsw.Text, "lijfe"))
            ' A Nothing answer gets the same message as a refused password.
            If info IsNot Nothing AndAlso info.success Then
                ' curUserID holds the trimmed plain id, not the ciphered one sent to the service.
                curUserID = Trim(txtUser.Text)
                Close()
            Else
                labInfo.Text = "用户名或密码错误，请重新输入"
            End If
        Catch ex As Exception
            ' A failed call leaves the dialog open with the reason shown, so the user can try
            ' again.
            labInfo.Text = "登录失败：" & ex.Message
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' curUserID is not touched here, so it keeps whatever value it had before.
        Close()
    End Sub
End Class
