Public Class frmModifyCF

    Private m_binglid As String
    Private myadp As BinglDataAdapter
    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Public Property BinglId() As String
        Get
            Return m_binglid
        End Get
        Set(ByVal Value As String)
            m_binglid = Value
        End Set
    End Property
    Private Sub frmModifyCF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' BinglId must be set before the form is shown; it is read only at load, so later changes
        ' do not reload the text.
        myadp = New BinglDataAdapter(m_binglid)
        txtChufang.Text = myadp.GetChufang
    End Sub

    Private Sub BtnOk_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        ' A changed prescription is saved as a new record, whose id the report then reopens. A save
        ' that fails is reported, and the id stays as it was.
        If txtChufang.Text <> myadp.GetChufang Then
            Try
                m_binglid = myadp.ModifyChufang(txtChufang.Text)
            Catch ex As Exception
                CFMsgBox("保存处方失败，导致该错误可能的原因是：" & ex.Message, MessageBoxButtons.OK)
            End Try
        End If
        Close()

    End Sub
End Class
