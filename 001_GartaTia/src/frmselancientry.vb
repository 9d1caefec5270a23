' Shows a checkable list of ten named entries, each with image index 0 to 9, and exposes the
' checked names as one comma-joined string through CheckValue; the button just closes the form.
Imports system.Resources
Public Class frmselancientry

    Public Sub New()
        MyBase.New()
        On Error GoTo errHandle
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lvdoctors.Items.Add("神农", 0)
        lvdoctors.Items.Add("张仲景", 1)
        lvdoctors.Items.Add("孙思邈", 2)
        lvdoctors.Items.Add("张景岳", 3)
        lvdoctors.Items.Add("陈士铎", 4)
        lvdoctors.Items.Add("李东垣", 5)
        lvdoctors.Items.Add("刘河间", 6)
        lvdoctors.Items.Add("罗天益", 7)
        lvdoctors.Items.Add("张锡纯", 8)
        lvdoctors.Items.Add("朱丹溪", 9)
' Normal flow also reaches this label, but Err.Number is zero then, so the message only appears
' after a real error.
errHandle:
        If Err.Number Then CFMsgBox("选择名医诊室失败，导致该错误可能的原因是：" & Err.Description, MessageBoxButtons.OK)
    End Sub

    Friend Property CheckValue() As String

        Get
            Dim list As ListViewItem
            For Each list In Me.lvdoctors.Items
                If list.Checked = True Then
                    If CheckValue = "" Then
                        CheckValue = list.Text
                    Else
                        ' Each new match is prepended, so checking A then B returns "B,A"; with
                        ' nothing checked the getter returns an empty value.
                        CheckValue = list.Text & "," & CheckValue
                    End If
                End If
            Next
        End Get
        Set(ByVal Value As String)
            Dim str() As String
            str = Value.Split(","c)
            Dim list As ListViewItem
            Dim i As Int16
            For i = 0 To str.Length - 1
                For Each list In Me.lvdoctors.Items
                    ' Matching is exact and untrimmed, so "A, B" leaves B unchecked; the setter
                    ' never unchecks items.
                    If list.Text = str(i) Then
                        list.Checked = True
                    End If
                Next
            Next
        End Set
    End Property

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
