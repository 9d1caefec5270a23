' PLACEHOLDER: replaced by the price settings window.
Public Class frmPrice
    Inherits FormTemplate
    Public xmlds As New DataSet
    Public Sub SaveCurPage2DataTable()
    End Sub
End Class
