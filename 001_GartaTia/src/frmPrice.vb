''' <summary>
''' Price settings: the style's price list (standard: price.xml, westmedicine: wPrice.xml), edited a
''' page at a time and saved through clsSaveData.
''' </summary>
Public Class frmPrice

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Public xmlds As DataSet
    Private Const PageSize As Integer = 20
    Private curPage As Integer
    Private priceTable As DataTable
    Private pageTable As DataTable
    Private WithEvents saver As New clsSaveData

    Private Function PriceFile() As String
        If formstyle = AppNames.westmedicine Then Return AppResPath & "\wPrice.xml"
        Return AppResPath & "\price.xml"
    End Function

    ''' <summary>
    ''' The column holding the price: jg in wPrice.xml, the third column of price.xml.
    ''' </summary>
    Private Function PriceColumn() As Integer
        If formstyle = AppNames.westmedicine Then Return priceTable.Columns("jg").Ordinal
        Return 2
    End Function

    Private Sub LoadPrice()
        xmlds = New DataSet
        xmlds.ReadXml(PriceFile, XmlReadMode.ReadSchema)
        priceTable = xmlds.Tables("Price")
        ShowPage(Math.Min(curPage, PageCount() - 1))
    End Sub

    Private Function PageCount() As Integer
        Return Math.Max(1, (priceTable.Rows.Count + PageSize - 1) \ PageSize)
    End Function

    ''' <summary>
    ''' Copies the rows of page n into the grid; only the price column can be edited.
    ''' </summary>
    Private Sub ShowPage(ByVal n As Integer)
        curPage = n
        pageTable = New DataTable
        For Each col As DataColumn In priceTable.Columns
            pageTable.Columns.Add(col.ColumnName, col.DataType).Caption = col.Caption
        Next
        For i As Integer = n * PageSize To Math.Min(priceTable.Rows.Count, (n + 1) * PageSize) - 1
            pageTable.Rows.Add(priceTable.Rows(i).ItemArray)
        Next
        pageTable.AcceptChanges()
        dgPrice.DataSource = pageTable
        For Each gc As DataGridViewColumn In dgPrice.Columns
            gc.HeaderText = pageTable.Columns(gc.Index).Caption
            gc.ReadOnly = gc.Index <> PriceColumn()
        Next
        labPage.Text = "第 " & (n + 1) & "/" & PageCount() & " 页"
        BtnPrev.Enabled = n > 0
        BtnNext.Enabled = n < PageCount() - 1
    End Sub

    ''' <summary>
    ''' Writes the page on screen, with an edit still open in the grid, into xmlds.
    ''' </summary>
    Public Sub SaveCurPage2DataTable()
        dgPrice.EndEdit()
        BindingContext(pageTable).EndCurrentEdit()
        For i As Integer = 0 To pageTable.Rows.Count - 1
            priceTable.Rows(curPage * PageSize + i).ItemArray = pageTable.Rows(i).ItemArray
        Next
    End Sub

    Private Sub frmPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadPrice()
    End Sub

    Private Sub BtnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrev.Click
        SaveCurPage2DataTable()
        ShowPage(curPage - 1)
    End Sub

    Private Sub BtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNext.Click
        SaveCurPage2DataTable()
        ShowPage(curPage + 1)
    End Sub

    Private Sub dgPrice_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles dgPrice.CellValidating
        If e.ColumnIndex = PriceColumn() AndAlso Not InputValidate(e.FormattedValue.ToString, TypeCode.Single) Then
            labState.Text = "请输入数字价格"
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Mono's grid refuses a value the price column can't hold when it commits, before CellValidating.
    ''' </summary>
    Private Sub dgPrice_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgPrice.DataError
        labState.Text = "请输入数字价格"
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        labState.Text = ""
        ' A price still in edit that the grid refuses keeps its message, and nothing is saved.
        If Not dgPrice.EndEdit() Then Exit Sub
        saver.SaveData()
    End Sub

    Private Sub saver_start() Handles saver.start
        labState.Text = "正在上传药品范围……"
        labState.Refresh()
    End Sub

    Private Sub saver_finished(ByVal rtn As Boolean) Handles saver.finished
        If rtn Then labState.Text = "保存成功" Else labState.Text = "保存失败"
        ' After a western upload the saved file is read back for further edits.
        If formstyle = AppNames.westmedicine Then LoadPrice()
    End Sub
End Class
