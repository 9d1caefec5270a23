' PLACEHOLDER: replaced by the western pricing window.
Public Class frmWCash
    Inherits FormTemplate
    Public chufang As String
End Class
