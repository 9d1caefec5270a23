''' <summary>
''' Collects restriction choices and a compute-range code from checkboxes and radio buttons, plus
''' allergy picks from a searchable medicine list. Each checkbox handler edits a comma-delimited
''' string as the box toggles, so JinJiZheng and ComputeRange are built up incrementally rather than
''' read from the controls at the end. Typing filters the first medicine table, and clicking a match
''' adds its column-1 value and Id to WmItemList1. Closing only hides the form, so the caller reads
''' JinJiZheng, ComputeRange and Cancel afterwards.
''' </summary>
Public Class frmRestrict
    Inherits FormTemplate

#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

#End Region


    Friend binglId As String, ComputeRange As String = "1"
    ''' <summary>
    ''' Starts with a comma so every appended entry is bracketed by commas, which the Replace calls
    ''' in the chk handlers depend on; e.g. ",月经期,妊娠期," minus 妊娠期 gives ",月经期,".
    ''' </summary>
    Private mjjz As String = ","
    ''' <summary>
    ''' Set only by the Cancel button; the OK button closes without touching it.
    ''' </summary>
    Friend Cancel As Boolean = False
    Friend Property JinJiZheng() As String
        Get
            Return mjjz
        End Get
        Set(ByVal Value As String)
            ' The setter only checks boxes, and their CheckedChanged handlers do the appending to
            ' mjjz. A box that is already checked raises no event, so its entry is not added
            ' twice. Unknown items are ignored, and no box is ever unchecked here.
            Dim arrText() As String = Value.Split(",")
            Dim txt As String
            For Each txt In arrText
                Select Case txt
                    Case "月经期"
                        chk1.Checked = True
                    Case "妊娠期"
                        chk2.Checked = True
                    Case "哺乳期"
                        chk3.Checked = True
                    Case "过敏体质"
                        chk4.Checked = True
                End Select
            Next
        End Set
    End Property

    Private Sub lstGuoMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstGuoMin.Click
        If lstGuoMin.SelectedIndex > -1 Then
            Dim kp As New keypair
            ' The value comes from the Id value member bound in txtGuoMin_TextChanged, so the list
            ' has content only after a search.
            kp.key = CType(lstGuoMin.SelectedItem, DataRowView).Item(1)
            kp.value = lstGuoMin.SelectedValue
            WmItemList1.Add(kp)
        End If
    End Sub

    Private Sub txtGuoMin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGuoMin.TextChanged
        Dim text As String = Me.txtGuoMin.Text
        If text <> "" Then
            ' Typing "a%b" gives the filter Name like '%a[%]b%', matching a literal percent sign.
            Dim filter As String = "Name like '%" & EscapeFilterValue(text) & "%'"
            dsMedicine.Tables(0).DefaultView.RowFilter = filter
            lstGuoMin.DataSource = dsMedicine.Tables(0).DefaultView
            lstGuoMin.DisplayMember = "Name"
            lstGuoMin.ValueMember = "Id"
            lstGuoMin.Refresh()
            lstGuoMin.Visible = True
            Panel3.Visible = True
        Else
            lstGuoMin.Visible = False
            Panel3.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Makes user text literal inside a DataView LIKE pattern: wildcard and bracket characters are
    ''' wrapped in brackets, and a quote is doubled to stay inside the string literal, so "O'x*"
    ''' becomes "O''x[*]".
    ''' </summary>
    Private Function EscapeFilterValue(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each ch As Char In value
            Select Case ch
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(ch).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Clearing the text raises TextChanged, which hides the list and Panel3.
        Me.txtGuoMin.Text = ""
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Cancel = True
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Me.Close()

    End Sub

    Private Sub chk1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk1.CheckedChanged
        If chk1.Checked Then
            mjjz &= "月经期,"
        Else : mjjz = mjjz.Replace(",月经期,", ",")
        End If
    End Sub


    Private Sub chk2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2.CheckedChanged
        If chk2.Checked Then
            mjjz &= "妊娠期,"
        Else : mjjz = mjjz.Replace(",妊娠期,", ",")
        End If
    End Sub


    Private Sub chk3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk3.CheckedChanged
        If chk3.Checked Then
            mjjz &= "哺乳期,"
        Else : mjjz = mjjz.Replace(",哺乳期,", ",")
        End If
    End Sub


    Private Sub chk4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk4.CheckedChanged
        If chk4.Checked Then
            mjjz &= "过敏体质,"
        Else : mjjz = mjjz.Replace(",过敏体质,", ",")
        End If
    End Sub

    Private Sub frmRestrict_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        ' Cancelling the close keeps this instance and all its field and checkbox state alive, so
        ' it can be read and shown again.
        e.Cancel = True
    End Sub

    Private Sub frmRestrict_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub rb1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb1.CheckedChanged
        ' When checked, the range is a single code, "1" or "2" if cb1 is checked; otherwise it
        ' becomes a comma-terminated list starting with "3,", with "4," for cb1 and "5,", "6," and
        ' "7," appended by cb2 to cb4.
        If rb1.Checked Then
            ComputeRange = "1"
            If cb1.Checked Then
                ComputeRange = "2"
            End If
            ' ComputeRange is set before these boxes are unchecked; their handlers then find no
            ' ",5," and so on in "1" or "2", so their Replace leaves it unchanged.
            cb2.Checked = False
            cb2.Enabled = False
            cb3.Checked = False
            cb3.Enabled = False
            cb4.Checked = False
            cb4.Enabled = False
        Else
            ' There is no leading comma here, but removal still works because "3," always precedes
            ' the other codes, e.g. "3,4,5," minus 5 becomes "3,4,".
            ComputeRange = "3,"
            If cb1.Checked Then
                ComputeRange &= "4,"
            End If
            cb2.Enabled = True
            cb3.Enabled = True
            cb4.Enabled = True
        End If
    End Sub

    Private Sub cb1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb1.CheckedChanged
        ' In rb1 mode cb1 swaps the single code; otherwise it adds or removes "4," in the list.
        If rb1.Checked Then
            If cb1.Checked Then
                ComputeRange = "2"
            Else : ComputeRange = "1"
            End If
        Else
            If cb1.Checked Then
                ComputeRange &= "4,"
            Else : ComputeRange = ComputeRange.Replace(",4,", ",")
            End If
        End If
    End Sub

    Private Sub cb2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb2.CheckedChanged
        If cb2.Checked Then
            ComputeRange &= "5,"
        Else : ComputeRange = ComputeRange.Replace(",5,", ",")
        End If
    End Sub

    Private Sub cb3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb3.CheckedChanged
        If cb3.Checked Then
            ComputeRange &= "6,"
        Else : ComputeRange = ComputeRange.Replace(",6,", ",")
        End If
    End Sub

    Private Sub cb4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb4.CheckedChanged
        If cb4.Checked Then
            ComputeRange &= "7,"
        Else : ComputeRange = ComputeRange.Replace(",7,", ",")
        End If
    End Sub
End Class
