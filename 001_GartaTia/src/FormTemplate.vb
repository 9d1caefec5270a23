''' <summary>
''' The base form of the program's child windows and dialogs: it asks before closing and can keep
''' the user from resizing it.
''' </summary>
Public Class FormTemplate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The values that a form hands to setpos when it gives up or takes back its own position.
    ''' </summary>
    Public Enum AdjustControl As Integer
        independence = 0
        reindependence = 1
    End Enum

    ''' <summary>
    ''' While True, closing the form asks for confirmation first, and Cancel keeps it open.
    ''' </summary>
    Public IsSureClosed As Boolean = True

    Private mResizenable As Boolean = True
    ''' <summary>
    ''' False keeps the user from resizing the form.
    ''' </summary>
    Public Property resizenable() As Boolean
        Get
            Return mResizenable
        End Get
        Set(ByVal Value As Boolean)
            mResizenable = Value
            Me.MaximizeBox = Value
            If Value Then
                Me.FormBorderStyle = FormBorderStyle.Sizable
            Else
                Me.FormBorderStyle = FormBorderStyle.FixedSingle
            End If
        End Set
    End Property

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        If IsSureClosed AndAlso Not e.Cancel Then
            If Not CFMsgBox("确认要关闭" & ChrW(&H201C) & Me.Text & ChrW(&H201D) & "吗？", MessageBoxButtons.OKCancel) Then
                e.Cancel = True
                Return
            End If
        End If
        MyBase.OnClosing(e)
    End Sub
End Class
