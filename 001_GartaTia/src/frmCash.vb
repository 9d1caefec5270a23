''' <summary>
''' Builds a per-dose cost breakdown for one prescription when the form loads. The caller sets
''' BinglId first. The Load handler uses it to read the prescription text and dose count from the
''' huanze table, splits the text into alternating herb-name and gram tokens, and looks the names up
''' in price.xml. For each priced herb it adds four labels to Panel1: name, unit price, grams and
''' line cost. It then adds two bold summary lines: the price of one dose, and that price multiplied
''' by the dose count.
''' </summary>
Public Class frmCash

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

    ''' <summary>
    ''' Record key written only through BinglId and read in the Load handler, so it must be set
    ''' before the form loads.
    ''' </summary>
    Dim m_binglid As String

    Public WriteOnly Property BinglId() As String
        Set(ByVal Value As String)

            m_binglid = Value

        End Set
    End Property

    Private Sub frmCash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Int16

        ' The shared connection is closed and reopened so the query always runs on a freshly
        ' opened connection.
        If cn.State = ConnectionState.Open Then
            cn.Close()
        End If
        cn.Open()

        Dim cmdstr As String()
        Dim cmd As New OleDb.OleDbCommand("SELECT huanze.chufang, huanze.jiliang FROM(huanze) WHERE (((huanze.Id)=?))", cn)
        cmd.Parameters.AddWithValue("?", m_binglid)
        Dim dar As OleDb.OleDbDataReader = cmd.ExecuteReader
        Dim processstr As String = ""
        Dim jiliang As Int16
        ' If several rows match, the last one's values are kept; a null prescription on any row
        ' stops loading with no lines shown.
        While dar.Read
            If dar.GetValue(0) Is DBNull.Value Then
                dar.Close()
                Exit Sub
            End If
            processstr = dar.GetString(0).Replace(vbLf, "，")
            ' A missing dose count falls back to 7 doses.
            If dar.IsDBNull(1) Then jiliang = 7 Else jiliang = dar.GetInt16(1)
        End While
        dar.Close()

        '去掉空格，保留逗号
        cmdstr = processstr.Split(New Char() {" "c, "，"c, "g"c})

        Dim idstrs As String
        Dim ymstrs As String() = New String() {}
        ' Empty pieces left by adjacent separators are dropped, so names land at even indexes and
        ' doses at odd ones: "A 10g，B 12g" splits to A, 10, "", B, 12, "" and keeps A, 10, B, 12,
        ' with idstrs becoming 'A','10','B','12',.
        For i = 0 To cmdstr.Length - 1
            If cmdstr(i) <> "" Then
                ReDim Preserve ymstrs(ymstrs.Length)
                ymstrs(ymstrs.Length - 1) = cmdstr(i)
                idstrs &= "'" & ymstrs(ymstrs.Length - 1) & "',"
            End If
        Next

        ' No matching row, or a prescription without a name in it, also leaves only the headers.
        If idstrs = "" Then Exit Sub
        ' Removes the trailing comma so the list fits inside the IN clause.
        idstrs = idstrs.Substring(0, idstrs.Length - 1)

        Dim ds As New DataSet

        ds.ReadXml(AppResPath & "//price.xml")

        Dim dv As DataView
        dv = ds.Tables("price").DefaultView
        ' The IN list holds every token, doses included; only rows whose ym column equals one of
        ' them stay visible.
        dv.RowFilter = "ym In (" & idstrs & ")"

        Dim j As Int16
        For i = 0 To dv.Count - 1
            ' Stepping by 2 compares column 1 only against name positions, and the dose is read
            ' from the following index.
            For j = 0 To ymstrs.Length - 1 Step 2
                If ymstrs(j) = dv.Item(i)(1) Then
                    ' Column 0 of the in-memory price row is overwritten with the prescribed
                    ' grams, 0 for a last herb with no dose after it. Herbs missing from the price
                    ' list get no row.
                    dv.Item(i)(0) = If(j + 1 < ymstrs.Length, ymstrs(j + 1), "0")
                    Exit For
                End If
            Next
        Next

        Dim lb As New Label, lb1, lb2, lb3, lb0 As Object
        Dim price As Double = 0
        ' Rows are 25 pixels apart starting at 45, and each label takes the left edge and size of
        ' the header label for its column.
        For i = 0 To dv.Count - 1
            lb0 = Activator.CreateInstance(lb.GetType)
            lb0.GetType.GetProperty("Text").SetValue(lb0, dv.Item(i)(1).ToString, New Object() {})
            lb0.GetType.GetProperty("Location").SetValue(lb0, New Point(Label1.Left, 45 + 25 * i), New Object() {})
            lb0.GetType.GetProperty("Size").SetValue(lb0, Label1.Size, New Object() {})
            Panel1.Controls.Add(lb0)
            lb1 = Activator.CreateInstance(lb.GetType)
            lb1.GetType.GetProperty("Text").SetValue(lb1, dv.Item(i)(2).ToString, New Object() {})
            lb1.GetType.GetProperty("Location").SetValue(lb1, New Point(Label2.Left, 45 + 25 * i), New Object() {})
            lb1.GetType.GetProperty("Size").SetValue(lb1, Label2.Size, New Object() {})
            Panel1.Controls.Add(lb1)
            lb2 = Activator.CreateInstance(lb.GetType)
            lb2.GetType.GetProperty("Text").SetValue(lb2, dv.Item(i)(0).ToString & "g", New Object() {})
            lb2.GetType.GetProperty("Location").SetValue(lb2, New Point(Label3.Left, 45 + 25 * i), New Object() {})
            lb2.GetType.GetProperty("Size").SetValue(lb2, Label3.Size, New Object() {})
            Panel1.Controls.Add(lb2)
            lb3 = Activator.CreateInstance(lb.GetType)
            ' Line cost is unit price times grams, e.g. a unit price of 0.5 at 10 grams gives 5,
            ' which is added to the running per-dose price.
            Dim result As Double = Double.Parse(dv.Item(i)(2).ToString) * Double.Parse(dv.Item(i)(0).ToString)
            price += result
            lb3.GetType.GetProperty("Text").SetValue(lb3, result.ToString, New Object() {})
            lb3.GetType.GetProperty("Location").SetValue(lb3, New Point(Label4.Left, 45 + 25 * i), New Object() {})
            lb3.GetType.GetProperty("Size").SetValue(lb3, Label4.Size, New Object() {})
            Panel1.Controls.Add(lb3)
        Next
        ' After the loop i equals dv.Count, so this line sits directly below the last herb row.
        Dim lb6 As Object
        lb6 = Activator.CreateInstance(lb.GetType)
        lb6.GetType.GetProperty("Text").SetValue(lb6, "每剂价格：" & price.ToString & " 元", New Object() {})
        lb6.GetType.GetProperty("Location").SetValue(lb6, New Point(Label1.Left, 45 + 25 * i), New Object() {})
        lb6.GetType.GetProperty("Size").SetValue(lb6, Label1.Size, New Object() {})
        lb6.GetType.GetProperty("Font").SetValue(lb6, New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte)), New Object() {})
        Panel1.Controls.Add(lb6)

        ' Moves the grand total one row further down.
        i += 1
        Dim lb5 As Object
        lb5 = Activator.CreateInstance(lb.GetType)
        ' Example: a per-dose price of 7.4 with the default 7 doses shows 7.4 * 7 = 51.8.
        lb5.GetType.GetProperty("Text").SetValue(lb5, "总价：" & price.ToString & " * " & jiliang.ToString & " = " & (price * jiliang).ToString & " 元", New Object() {})
        lb5.GetType.GetProperty("Location").SetValue(lb5, New Point(Label1.Left, 45 + 25 * i), New Object() {})
        lb5.GetType.GetProperty("Size").SetValue(lb5, Label1.Size, New Object() {})
        lb5.GetType.GetProperty("Font").SetValue(lb5, New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte)), New Object() {})
        Panel1.Controls.Add(lb5)
    End Sub
End Class
