''' <summary>
''' Stacks DiagItem controls vertically and merges their checked entries into one list without
''' duplicates, which is Nothing if no box is checked. Add places each item using its height at that
''' moment, so an item's chklist should be set before it is added.
''' </summary>
Public Class DiagItemView
    Private next_top As Integer = 0

    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Public Function Add(ByVal item As DiagItem)
        item.Top = next_top
        next_top += item.Height
        Me.Controls.Add(item)
    End Function

    Public ReadOnly Property Checked() As String()
        Get
            Dim totalitem As Integer = 0
            Dim itemlist() As String
            ' The loop casts every child control to DiagItem.
            For Each diagitem As DiagItem In Me.Controls
                For Each str As String In diagitem.chklist.Split(",")
                    If str <> "" Then
                        If Not itemlist Is Nothing Then
                            totalitem = itemlist.Length
                            ' Wrapping both the joined list and the entry in commas makes the
                            ' match whole-token. With a and b stored, ",a,b," contains ",b,", so b
                            ' is skipped, while ab would not match ",a,".
                            If InStr("," & Join(itemlist, ",") & ",", "," & str & ",") = 0 Then
                                ReDim Preserve itemlist(totalitem)
                                itemlist(itemlist.Length - 1) = str
                            End If
                        Else
                            ReDim Preserve itemlist(totalitem)
                            itemlist(itemlist.Length - 1) = str
                        End If
                    End If
                Next
            Next

            Return itemlist
        End Get
    End Property

End Class
