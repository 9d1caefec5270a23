''' <summary>
''' A user control for one case entry: a captioned group box, a "serious" checkbox, detail buttons,
''' a delete button and year, month and day text boxes. The caption and check state are exposed
''' through Text and Checked, and the detail, delete and check events are passed on to the parent,
''' which must be a CaseItemList or the CType casts throw. Checking the box in standard style
''' expands the control and shows the detail inputs. The year, month and day boxes accept only ASCII
''' digits, each with its own upper bound, and an empty box becomes "0".
''' </summary>
Public Class CaseItem

    Public Sub New()
        Me.InitializeComponent()
    End Sub


    ''' <summary>
    ''' The caption is the item's identity towards the parent list: Remove and CheckedChanged
    ''' receive this text, not the control.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return Me.GroupBox1.Text
        End Get
        Set(ByVal Value As String)
            Me.GroupBox1.Text = Value
        End Set

    End Property

    ''' <summary>
    ''' Setting this raises chkSerious.CheckedChanged, so the layout changes just as it does on a
    ''' click.
    ''' </summary>
    Public Property Checked() As Boolean
        Get
            Return Me.chkSerious.Checked
        End Get

        Set(ByVal Value As Boolean)
            Me.chkSerious.Checked = Value
        End Set
    End Property


    Private Sub chkSerious_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles chkSerious.CheckedChanged

        ' In any other form style the check state still changes, but size and visibility stay as
        ' they are.
        If ModGena.formstyle = ModGena.AppNames.standard Then AdjustAppearence()

    End Sub

    ' 调整控件的外观
    Private Sub AdjustAppearence()
        ' The expanded layout adds 64 pixels (height 74 to 138), and the label and checkbox move
        ' down by the same 64 (48 to 112) to stay at the bottom edge.
        If chkSerious.Checked Then
            Me.Height = 138
            Me.GroupBox1.Height = 136
            Label2.Top = 112
            chkSerious.Top = 112
            BtnTime.Visible = True
            BtnOther.Visible = True
            txtTd1.Visible = True
            txtTd2.Visible = True

            ' Only the checking direction notifies the parent; unchecking just collapses locally.
            CType(Me.Parent, CaseItemList).CheckedChanged(Me.Text)

        Else
            Me.Height = 74
            Me.GroupBox1.Height = 72
            Label2.Top = 48
            chkSerious.Top = 48
            BtnTime.Visible = False
            BtnOther.Visible = False
            ' Text is cleared before hiding, so a collapsed item keeps no detail text from before.
            txtTd1.Text = ""
            txtTd2.Text = ""
            txtTd1.Visible = False
            txtTd2.Visible = False

        End If

    End Sub


    Private Sub BtnTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTime.Click
        ' Passes the item itself along with the detail type; the other button differs only by
        ' passing otherwise.
        CType(Me.Parent, CaseItemList).OnCharactChanged(Me, CaseItemList.CaseItemDetailType.time)
    End Sub

    Private Sub BtnOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOther.Click
        CType(Me.Parent, CaseItemList).OnCharactChanged(Me, CaseItemList.CaseItemDetailType.otherwise)
    End Sub


    Private Sub BtnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDel.Click
        ' Removal is requested by caption text, not by control reference.
        CType(Me.Parent, CaseItemList).Remove(Me.Text)
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub txtYear_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtYear.Validating
        Dim CharArr() As Char
        Dim blnValid As Boolean = True
        ' An empty box is filled with "0" and passes without further checks.
        If txtYear.Text = "" Then
            txtYear.Text = "0"
        Else
            CharArr = txtYear.Text.ToCharArray

            Dim c As Char
            ' Only 0 to 9 pass: full-width digits and other numeric characters do not parse.
            For Each c In CharArr
                ' Cancelling keeps focus in the box until its text is corrected.
                If (c >= "0"c And c <= "9"c) = False Then
                    ModGena.CFMsgBox("该位置只能输入整数数字,请检查!", MessageBoxButtons.OK)
                    blnValid = False
                    e.Cancel = True
                End If
            Next

            If blnValid Then
                ' Parsing happens only once every character is a digit, so 0 to 50 pass: "51" is
                ' rejected, while "050" parses to 50 and is accepted.
                If Integer.Parse(txtYear.Text) > 50 Then
                    ModGena.CFMsgBox("该位置只能输入小于50的整数数字,请检查!", MessageBoxButtons.OK)
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    Private Sub txtMonth_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMonth.Validating
        Dim CharArr() As Char
        Dim blnValid As Boolean = True
        If txtMonth.Text = "" Then
            txtMonth.Text = "0"
        Else
            CharArr = txtMonth.Text.ToCharArray

            Dim c As Char
            For Each c In CharArr
                If (c >= "0"c And c <= "9"c) = False Then
                    ModGena.CFMsgBox("该位置只能输入整数数字,请检查!", MessageBoxButtons.OK)
                    blnValid = False
                    e.Cancel = True
                End If
            Next

            If blnValid Then
                ' Months 0 to 11 pass, for example "12" is rejected.
                If Integer.Parse(txtMonth.Text) > 11 Then
                    ModGena.CFMsgBox("该位置只能输入小于12的整数数字,请检查!", MessageBoxButtons.OK)
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    Private Sub txtDay_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDay.Validating
        Dim CharArr() As Char
        Dim blnValid As Boolean = True
        If txtDay.Text = "" Then
            txtDay.Text = "0"
        Else
            CharArr = txtDay.Text.ToCharArray

            Dim c As Char
            For Each c In CharArr
                If (c >= "0"c And c <= "9"c) = False Then
                    ModGena.CFMsgBox("该位置只能输入整数数字,请检查!", MessageBoxButtons.OK)
                    blnValid = False
                    e.Cancel = True
                End If
            Next

            If blnValid Then
                ' Days 0 to 30 pass, for example "31" is rejected.
                If Integer.Parse(txtDay.Text) > 30 Then
                    ModGena.CFMsgBox("该位置只能输入小于30的整数数字,请检查!", MessageBoxButtons.OK)
                    e.Cancel = True
                End If
            End If
        End If

    End Sub
End Class
