''' <summary>
''' Shows the logged-in user's balance and a dated list of balance records. Clicking search first
''' makes sure a user is logged in, then fetches the balance and the detail XML from cfsv, keyed by
''' a Cipher of curUserID. It fills lableft with the balance and lvMoney with one row per record.
''' </summary>
Public Class frmMuch
    Inherits FormTemplate

#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化
    End Sub

#End Region

    Private Sub frmMuch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The search range starts one week before today by default.
        txtMoneyFrom.Value = Now.AddDays(-7)
    End Sub

    Private Sub BtnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSearch.Click
        Cursor.Current = Cursors.WaitCursor
        Dim xnsearch As System.Xml.XmlNode, xnswitch As System.Xml.XmlNode  '搜索与切换
        Dim xmlret As String

        '登录情况
        If curUserID = "" Then
            '定位登录窗体
            Dim OLogon As New frmLogon
            If Not OLogon.Inifaild Then OLogon.ShowDialog()
        End If
        ' Checked again after the dialog, so a login that was cancelled or failed skips the whole
        ' search.
        If curUserID <> "" Then
            '供应商时的余额 
            xmlret = cfsv.GetMyBalance(Cipher(curUserID, "lijfe"))
            ' A reply starting with "Error" is shown to the user; any other reply is read as an
            ' integer balance.
            If Strings.Left(xmlret, 5) <> "Error" Then
                Me.lableft.Text = CStr(CInt(xmlret))
            Else
                CFMsgBox(xmlret, MessageBoxButtons.OK)
            End If

            Dim lvitem As ListViewItem, xnl As System.Xml.XmlNodeList, i As Short
            lvMoney.Items.Clear()
            ' The end date sent is one day after txtMoneyTo, so the range reaches past the chosen
            ' last day.
            xnswitch = cfsv.GetMyBalanceDetail(Cipher(curUserID, "lijfe"), txtMoneyFrom.Value.ToString("yyyy-MM-dd"), (txtMoneyTo.Value.AddDays(1)).ToString("yyyy-MM-dd"))
            xnl = xnswitch.SelectNodes("descendant::AccessRecord")
            For i = 0 To xnl.Count - 1
                ' The same AccessDate value is split into a date column and a time column.
                lvitem = lvMoney.Items.Add(Format(CDate(xnl.Item(i).SelectSingleNode("descendant::AccessDate").InnerText), "yyyy-MM-dd"))
                lvitem.SubItems.Add(Format(CDate(xnl.Item(i).SelectSingleNode("descendant::AccessDate").InnerText), "HH:mm:ss"))
                lvitem.SubItems.Add(xnl.Item(i).SelectSingleNode("descendant::Howmuch").InnerText)
                xnsearch = xnl.Item(i).SelectSingleNode("descendant::Memo")
                ' A record without a Memo leaves its row with three columns.
                If Not xnsearch Is Nothing Then
                    lvitem.SubItems.Add(xnsearch.InnerText)
                End If
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub
End Class
