''' <summary>
''' Lays out one checkbox per entry of a string and reports which are checked. Setting chklist
''' splits on the full-width comma and appends boxes without removing earlier ones. Reading chklist
''' joins the texts of checked boxes with ASCII commas.
''' </summary>
Public Class DiagItem

    Private chk_left As Integer = 44
    Private chk_top As Integer = 64


    Public Property chklist() As String
        Get
            Dim ss As String = ""
            For Each ctrl As Control In Me.Controls
                If ctrl.Tag = "checkbox" Then
                    If CType(ctrl, CheckBox).Checked Then
                        ss += CType(ctrl, CheckBox).Text + ","
                    End If
                End If
            Next
            Return ss.Trim(",")
        End Get
        Set(ByVal Value As String)
            Dim zsdbs As String = Value
            Dim strs() As String = zsdbs.Split("，")
            For Each s As String In strs
                Dim cb As CheckBox = New CheckBox
                cb.Tag = "checkbox"
                cb.Text = s
                ' Width grows 14 pixels per character, so a two-character entry gets 48. An entry
                ' that would pass the right edge starts a new row 22 pixels lower at left 44, and
                ' the control grows to fit.
                cb.Width = 20 + (s.Length * 14)
                If chk_left + cb.Width > Me.Width Then
                    chk_top += 22
                    Me.Height += 22
                    chk_left = 44
                End If
                cb.Left = chk_left
                chk_left += cb.Width + 5
                cb.Top = chk_top
                cb.Height = 18
                Me.Controls.Add(cb)
            Next
        End Set
    End Property

    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

End Class
