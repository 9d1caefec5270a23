''' <summary>
''' Prices a western prescription from the style's wPrice.xml: each drug's price per gram times its
''' dose, and the total.
''' </summary>
Public Class frmWCash

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The prescription text, e.g. "对乙酰氨基酚片 0.5g，阿莫西林胶囊 0.5g"; set before the form loads.
    ''' </summary>
    Public chufang As String = ""

    Private Sub frmWCash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As New DataSet
        ds.ReadXml(AppResPath & "\wPrice.xml", XmlReadMode.ReadSchema)

        ' Names and doses alternate once spaces, commas, line breaks and the unit g are taken out.
        Dim words As New List(Of String)
        For Each s As String In chufang.Split(New Char() {" "c, "，"c, ","c, "g"c, ChrW(13), ChrW(10)})
            If s <> "" Then words.Add(s)
        Next

        Dim total As Decimal = 0
        Dim row As Integer = 0
        Dim dose As Decimal
        For i As Integer = 0 To words.Count - 2 Step 2
            Dim drs() As DataRow = ds.Tables("Price").Select("ym = '" & words(i).Replace("'", "''") & "'")
            ' Drugs missing from the price list get no line.
            If drs.Length = 0 OrElse Not Decimal.TryParse(words(i + 1), dose) Then Continue For
            Dim amount As Decimal = CDec(drs(0)("jg")) * dose
            total += amount
            AddLine(row, words(i), CDec(drs(0)("jg")).ToString("0.####"), dose.ToString("0.####") & "g", amount.ToString("0.##"))
            row += 1
        Next
        AddLine(row, "合计：" & total.ToString("0.##") & " 元", "", "", "")
    End Sub

    ''' <summary>
    ''' One line of labels under the headers; lines step 25 pixels from y = 45.
    ''' </summary>
    Private Sub AddLine(ByVal row As Integer, ByVal name As String, ByVal price As String, ByVal dose As String, ByVal amount As String)
        Dim heads() As Label = {Label1, Label2, Label3, Label4}
        Dim texts() As String = {name, price, dose, amount}
        For k As Integer = 0 To 3
            If texts(k) = "" Then Continue For
            Dim lb As New Label
            lb.Text = texts(k)
            lb.Location = New Point(heads(k).Left, 45 + 25 * row)
            lb.Size = heads(k).Size
            If price = "" Then lb.Font = Label1.Font
            Panel1.Controls.Add(lb)
        Next
    End Sub
End Class
