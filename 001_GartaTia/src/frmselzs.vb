' Lets the user pick signs into CaseItemLists from three sources and then save them. The first
' source is a tree built from the area file for the part chosen in the selector. The second is a
' character search over the MenuItem table of AreaQ.xml, which a background thread reads when the
' tab titled 查询 is first opened; the search joins that thread first. The third is a list of
' accompanying items that another thread fetches after each list change, handing the result back
' through BeginInvoke. Button1 saves the items, splits the level answer into mainzs and nextzs,
' and closes; closing only ever hides the form.
Imports System.Xml

Public Class frmselzs
    Inherits FormTemplate
    ''' <summary>
    ''' Public results and inputs: Button1_Click fills mainzs and nextzs, binglId keys the
    ''' DataOprate that saves, and Gender is passed to the part selector built in the standard
    ''' layout.
    ''' </summary>
    Public mainzs, nextzs, binglId, Gender As String
    ''' <summary>
    ''' True makes TreeView1_BeforeSelect cancel the next selection, so a selection made right after
    ''' a rebuild or save does not toggle a node into the case list.
    ''' </summary>
    Dim bFirstSelect As Boolean = True
    ''' <summary>
    ''' Set only after a complete save; the Closing handler reads it to decide whether to ask before
    ''' hiding.
    ''' </summary>
    Dim IsSaved As Boolean = False

#Region "PartName 属性"
    Dim _partname As String
    ''' <summary>
    ''' Id of the part that narrows the search; -1 searches all parts. PartName sets it, and
    ''' RadioButton2_CheckedChanged resets it.
    ''' </summary>
    Dim part_id As Integer = -1
	Public Property PartName() As String
		Get
			Return _partname
		End Get
		Set(ByVal Value As String)
			_partname = Value
			' Acts only when searching within the part. It waits for AreaQ.xml, then takes part_id
			' from the first column of the first row in table 0 whose name matches, then reruns
			' the search. If no row matches, part_id keeps its previous value.
			If _partname <> "" And RadioButton2.Checked Then
				If queryLoader IsNot Nothing Then queryLoader.Join()
				Dim drs() As DataRow = dsSource.Tables(0).Select("name ='" & _partname & "'")
				If drs.Length > 0 Then
					part_id = Integer.Parse(drs(0).Item(0).ToString())
				End If
				txtSearchKey_TextChanged(DBNull.Value, EventArgs.Empty)
			End If
		End Set
	End Property
#End Region

    Public Sub New()

        InitializeComponent()
        setpos(AdjustControl.reindependence)

    End Sub

    Private Sub txtSearchKey_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchKey.TextChanged


        If txtSearchKey.Text <> "" Then

            Dim dr As DataRow
            Dim exp As String
            ' Each character of the key must occur somewhere in name, in any order.
            exp = Me.GetFullLike(Me.txtSearchKey.Text)

            ' Narrows the search to the current body part, unless part_id is -1. A key of only
            ' spaces gives no terms, so the part alone is the filter.
            If Me.part_id > -1 Then
                exp = "part_id = " & Me.part_id.ToString & If(exp <> "", " and " & exp, "")
            End If

            ' Waits while AreaQ.xml is still loading.
            If queryLoader IsNot Nothing Then queryLoader.Join()
            ' The rows are kept in the form-level drs. Names sort ascending, and rows with larger
            ' self, then system, values come first among equal names.
            drs = dsSource.Tables("MenuItem").Select(exp, "name ASC, self desc,system desc")
            ListQuery.Items.Clear()
            For Each dr In drs
                ListQuery.Items.Add(dr("name"))
            Next
        Else
            ' An empty key clears the list without reading the table, so it does not wait for the
            ' loader.
            ListQuery.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Builds a DataTable filter that ANDs one LIKE per character of the trimmed key. For example,
    ''' "ab" gives "(name like '%a%') and (name like '%b%')", which matches both "ab" and "ba". An
    ''' empty or all-space key yields Nothing, which the caller compares equal to "" and treats as
    ''' no terms.
    ''' </summary>
    Private Function GetFullLike(ByVal source As String) As String
        Dim strComb As String
        source = source.Trim()

        Dim i As Int16
        Dim ch As String
        For i = 0 To source.Length - 1
            If strComb <> "" Then strComb += " and "
            ch = source.Substring(i, 1)
            ' A quote is doubled so it stays inside the string literal, and *, %, [ and ] are
            ' bracketed so the filter reads them literally; for example, % becomes [%].
            If ch = "'" Then
                ch = "''"
            ElseIf ch = "*" Or ch = "%" Or ch = "[" Or ch = "]" Then
                ch = "[" & ch & "]"
            End If
            strComb += "(name like '%" & ch & "%')"
        Next

        Return strComb

    End Function

    Private Sub txtSearchKey_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchKey.KeyUp

        ' The Down arrow key moves focus into the result list.
        If e.KeyValue = Keys.Down Then
            ListQuery.Focus()
        End If
    End Sub

    Private Sub frmselzs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The standard layout builds the part selector in code. The westmedicine layout keeps only
        ' the search page and moves its controls to the top.
        Select Case formstyle
            Case AppNames.standard
                RadioButtonEx = New GartaTia.RadioButtonEx
                RadioButtonEx.AutoScroll = True
                RadioButtonEx.CurrentPartName = "舌象"
                RadioButtonEx.Location = New System.Drawing.Point(-1, -1)
                RadioButtonEx.Name = "RadioButtonEx"
                RadioButtonEx.Size = New System.Drawing.Size(220, 553)
                RadioButtonEx.TabIndex = 18
                RadioButtonEx.Gender = Me.Gender
                Me.Panel1.Controls.Add(RadioButtonEx)
            Case AppNames.westmedicine
                Me.Width = 756
                Me.TabControl1.Width = 240
                Me.TabControl1.TabPages(1).Text = "疾病信息查找"
                ' Selecting the second page before removing the first leaves that page, now the
                ' only one, selected.
                TabControl1.SelectedIndex = 1
                TabControl1.TabPages.RemoveAt(0)
                Me.txtSearchKey.Top = 8
                Me.Button2.Top = 8
                Me.ListQuery.Top = 32
                ListQuery.Height = 496
        End Select

		resizenable = False


    End Sub

    ''' <summary>
    ''' Unchecks every ancestor and every descendant of node. clearParent always returns True, so
    ''' the loop body never repeats, and Or, unlike OrElse, still runs clearSon.
    ''' </summary>
    Private Function keepSimple(ByVal node As System.Windows.Forms.TreeNode) As Boolean
        Do Until clearParent(node) Or clearSon(node)
        Loop

        Return True
    End Function

    ''' <summary>
    ''' Walks from the immediate parent up to the root, unchecking each checked node on the way.
    ''' </summary>
    Private Function clearParent(ByVal node As System.Windows.Forms.TreeNode) As Boolean
        Dim pnode As System.Windows.Forms.TreeNode

        pnode = node.Parent
        Do
            If pnode Is Nothing Then
                Exit Do
            Else
                If pnode.Checked Then pnode.Checked = False
            End If

            pnode = pnode.Parent

        Loop

        Return True
    End Function

    ''' <summary>
    ''' Goes depth-first through all descendants: it unchecks a child, then that child's subtree,
    ''' then moves to the next sibling. It sets no return value, so it yields False.
    ''' </summary>
    Private Function clearSon(ByVal node As System.Windows.Forms.TreeNode) As Boolean
        Dim cnode As System.Windows.Forms.TreeNode

        cnode = node.FirstNode
        Do
            If cnode Is Nothing Then
                Exit Do
            Else
                If cnode.Checked Then cnode.Checked = False
            End If

            clearSon(cnode)

            cnode = cnode.NextNode

        Loop

    End Function

    ''' <summary>
    ''' Removes the first entry equal to delStr from a comma list by shifting later entries left and
    ''' emptying the last slot. For example, "a,b,c" minus "b" gives [a, c, ""], which is joined as
    ''' "a,c". If delStr is absent, nothing is joined and Nothing is returned.
    ''' </summary>
    Private Function deleteEvidence(ByVal prevStr As String, ByVal delStr As String) As String
        Dim i As Integer
        Dim dStr() As String = Split(prevStr, ",")
        Dim bFound As Boolean = False
        Dim strResult As String

        For i = 0 To dStr.Length - 1
            ' Once found, bFound stays True, so a later equal entry is shifted like any other and
            ' kept: "a,b,b" minus "b" gives "a,b".
            If dStr(i) = delStr Then
                bFound = True
            End If
            If bFound Then
                If i <> dStr.Length - 1 Then
                    dStr(i) = dStr(i + 1)
                Else
                    dStr(i) = ""
                End If
            End If
        Next


        ' Joins every slot but the last, which the shift left empty, then strips the trailing
        ' comma.
        If bFound Then
            For i = 0 To dStr.Length - 2

                 strResult = strResult & dStr(i) & ","

            Next
        End If

        If strResult <> "" Then

                   strResult = Strings.Left(strResult, strResult.Length - 1)

            End If
        Return strResult

    End Function

    Private Sub ListQuery_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim nodes As System.Windows.Forms.TreeNodeCollection
        Dim strZsAry() As String
        Dim pos As Int16

        If ListQuery.SelectedItems.Count < 1 Then

            Exit Sub

        End If

        ' The selected item's Tag is read as a backslash path of node texts, which expandnod
        ' follows from the tree roots.
        strZsAry = Split(ListQuery.SelectedItems.Item(0).Tag, "\")
        pos = 0

        TabControl1.SelectedIndex = 0

        TreeView1.CollapseAll()

        nodes = TreeView1.Nodes
        expandnod(nodes, strZsAry, pos)


    End Sub

    ''' <summary>
    ''' At each level, finds the node whose text equals segment pos, expands it and recurses into
    ''' its children with the next segment. The node that matches the last segment is checked
    ''' instead. For example, A\B\C expands A and B and checks C. It returns no value.
    ''' </summary>
    Public Function expandnod(ByVal parnodes As System.Windows.Forms.TreeNodeCollection, ByVal zsary() As String, Optional ByVal pos As Int16 = 0)

        Dim node As System.Windows.Forms.TreeNode

        For Each node In parnodes

            If node.Text = zsary(pos) Then
                node.Expand()
                pos = pos + 1
                If pos < zsary.Length Then
                    expandnod(node.Nodes, zsary, pos)

                Else
                    node.Checked = True
                    Exit For
				End If
            End If

        Next

    End Function

    Private Sub RadioButtonEx_SelectChanged() Handles RadioButtonEx.SelectChanged
		' Setting PartName also reruns the search when the search is limited to the part.
		PartName = RadioButtonEx.CurrentPartName

		If Me.PartName <> "" Then
			Me.TabControl1.TabPages(0).Text = PartName
			Me.RadioButton2.Text = Me.PartName

			' 打开相应部位的所有区域数据
			Dim appdata As New XmlDocument
			' The whole area file is reloaded on every part change, and the Part element is found
			' by its Name attribute.
			appdata.Load(mAreaFile)

			Dim root As XmlNode = appdata.SelectSingleNode("descendant::Part[@Name='" & Me.PartName & "']")

			bFirstSelect = True
			TreeView1.Nodes.Clear()
			' Passing Nothing as the tree node makes the Part's children the roots. If no Part
			' matches, root is Nothing and AddNode's error handler shows the message.
			AddNode(root, Nothing, TreeView1)
		End If
	End Sub

    ''' <summary>
    ''' Mirrors the XML under a tree node, with the icon index holding the node's state. A node with
    ''' a single attribute gets 1 (selectable, not added). With more attributes, Enabled="False"
    ''' gives 0 (expand only), and any other value leaves the tree's default index. BeforeSelect
    ''' switches nodes between 1 and 2.
    ''' </summary>
    Private Sub AddNode(ByRef XMLNode As XmlNode, ByRef TreeNode As System.Windows.Forms.TreeNode, ByRef myTreeView As System.Windows.Forms.TreeView)
        ' Each recursive call has its own handler. An error in a nested node shows a message and
        ' returns, so its siblings are still built. An error in the root loop abandons the
        ' remaining roots. A missing Name attribute, or several attributes without Enabled, raises
        ' such an error.
        On Error GoTo L0

        bFirstSelect = True

        Dim subNode As XmlNode

        If TreeNode Is Nothing Then

            Dim treenodesub As System.Windows.Forms.TreeNode

            For Each subNode In XMLNode.ChildNodes
                treenodesub = myTreeView.Nodes.Add(subNode.Attributes("Name").InnerText)
                If subNode.Attributes.Count > 1 Then
                    If subNode.Attributes("Enabled").InnerText = "False" Then
                        treenodesub.ImageIndex = 0
                        treenodesub.SelectedImageIndex = 0
                    End If
                Else
                    treenodesub.ImageIndex = 1
                    treenodesub.SelectedImageIndex = 1
                End If

                For Each subNode2 As XmlNode In subNode.ChildNodes
                    AddNode(subNode2, treenodesub, myTreeView)
                Next
            Next

        Else

            Dim treenodesub As System.Windows.Forms.TreeNode
            treenodesub = TreeNode.Nodes.Add(XMLNode.Attributes("Name").InnerText)
            If XMLNode.Attributes.Count > 1 Then
                If XMLNode.Attributes("Enabled").InnerText = "False" Then
                    treenodesub.ImageIndex = 0
                    treenodesub.SelectedImageIndex = 0
                End If
            Else
                treenodesub.ImageIndex = 1
                treenodesub.SelectedImageIndex = 1
            End If


            For Each subNode2 As XmlNode In XMLNode.ChildNodes
                AddNode(subNode2, treenodesub, myTreeView)
            Next

        End If

L0:
        If Err.Number <> 0 Then

            MsgBox(Err.Description)

        End If


    End Sub

    ''' <summary>
    ''' Every path cancels the close, so the instance and its state survive and the form is only
    ''' hidden. When CFMsgBox returns True the form hides; otherwise it stays open.
    ''' </summary>
    Private Sub frmselzs_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not IsSaved Then
            If CFMsgBox("该操作未被保存，确定要放弃该操作吗？点击【取消】返回。", MessageBoxButtons.OKCancel) Then
                Me.Hide()
                e.Cancel = True
            Else
                e.Cancel = True
            End If
        Else  '表明已执行了完整的操作，故直接返回

            Me.Hide()
            e.Cancel = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' Rows of the most recent search, written by txtSearchKey_TextChanged.
    ''' </summary>
    Dim drs() As DataRow


    ''' <summary>
    ''' An empty case list exits without saving or closing.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo L0


        If Me.CaseItemLists.Controls.Count = 0 Then
            Exit Sub
        End If

        CaseItemLists.SaveToDB()
        Dim dop As New DataOprate(binglId)
        Dim answer As String = dop.UpdateLevel  '更新表结构

        ' For westmedicine, an answer of "a,b,,c" splits at the first ",," into mainzs "a,b" and
        ' nextzs "c". With no ",,", mainzs stays empty and nextzs is the whole answer.
        Select Case formstyle
            Case AppNames.westmedicine
                Dim i As Int16
                mainzs = ""
                nextzs = answer

                i = answer.IndexOf(",,")
                If i > -1 Then
                    mainzs = answer.Substring(0, i)
                    nextzs = answer.Substring(i + 2)
                End If
            Case AppNames.standard
                dop.SplitZs(answer)
                mainzs = dop.mzs
                nextzs = dop.nzs
        End Select

        dop.Save(mainzs, nextzs)

        ' Lets the Close below hide the form without asking.
        IsSaved = True
        bFirstSelect = True

' Any error above skips to here, leaves IsSaved False, shows the error, and the Close below then
' asks before discarding.
L0:

        If Err.Number <> 0 Then

            IsSaved = False
            CFMsgBox(Err.Description, MessageBoxButtons.OK)

        End If
        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens the dlgSelecter shared on fmMain, creating it on first use. It loads Time.xml or
    ''' Otherwise.xml according to the detail type and starts at the item's current text, and the
    ''' chosen value is written back after the modal dialog closes. Any other type leaves the
    ''' dialog's earlier file and value and writes nothing back.
    ''' </summary>
    Private Sub CaseItemLists_CharactChanged1(ByRef ci As GartaTia.CaseItem, ByVal type As GartaTia.CaseItemList.CaseItemDetailType) Handles CaseItemLists.CharactChanged
        If fmMain.dgselect Is Nothing Then
            fmMain.dgselect = New dlgSelecter
        End If

        Select Case type
            Case CaseItemList.CaseItemDetailType.time
                fmMain.dgselect.xmlFile = AppResPath + "\Time.xml"
                fmMain.dgselect.SelectValue = ci.txtTd1.Text
            Case CaseItemList.CaseItemDetailType.otherwise
                fmMain.dgselect.xmlFile = AppResPath + "\Otherwise.xml"
                fmMain.dgselect.SelectValue = ci.txtTd2.Text
        End Select

        Dim top As Integer
        top = Cursor.Position.Y
        ' Opens 336 pixels above the cursor when 336 below would pass the working-area height. For
        ' example, with the cursor at y=800 and a height of 1040, 1136 is too far, so the dialog
        ' opens at y=464.
        If top + 336 > Screen.FromControl(fmMain).WorkingArea.Height Then
            top = top - 336
        End If
        fmMain.dgselect.Location = New System.Drawing.Point(Cursor.Position.X, top)
        fmMain.dgselect.ShowDialog()

        Select Case type
            Case CaseItemList.CaseItemDetailType.time
                ci.txtTd1.Text = fmMain.dgselect.SelectValue
            Case CaseItemList.CaseItemDetailType.otherwise
                ci.txtTd2.Text = fmMain.dgselect.SelectValue
        End Select

    End Sub

    ''' <summary>
    ''' With RadioButton1 checked, the part filter is dropped and the search rerun. Otherwise
    ''' PartName takes RadioButton2's text, which looks up part_id and reruns the search.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton1.Checked Then
            Me.part_id = -1
            txtSearchKey_TextChanged(DBNull.Value, EventArgs.Empty)
        Else
            PartName = Me.RadioButton2.Text
        End If
    End Sub


    Private Sub ListQuery_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListQuery.KeyPress
        Dim d As Double


        If ListQuery.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' GetNumericValue gives -1 for any non-numeric character, so digit keys do nothing, while
        ' Enter, space or a letter adds the selected item.
        d = Char.GetNumericValue(e.KeyChar)
        If d = -1 Then
            MoveToCaseList()
        End If
    End Sub

    Private Sub ListQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListQuery.Click

        MoveToCaseList()
    End Sub

    ''' <summary>
    ''' Adds the selected search result to the case list unless an item with the same text is
    ''' already there.
    ''' </summary>
    Private Sub MoveToCaseList()

        If ListQuery.SelectedItems.Count = 0 Then Exit Sub

        If IncludeCase(ListQuery.SelectedItem.ToString) Then '重复添加
            Exit Sub
        End If

        CaseItemLists.Add(ListQuery.SelectedItem.ToString)

    End Sub

    ''' <summary>
    ''' Scans CaseItemLists in order, comparing each item's Text with val for an exact match.
    ''' </summary>
    Private Function IncludeCase(ByVal val As String) As Boolean
        Dim i As Integer
        For i = 0 To CaseItemLists.length - 1
            If CaseItemLists(i).Text = val Then
                Return True
            End If
        Next
        Return False
    End Function

    Dim _zs As String
    ''' <summary>
    ''' Each non-empty change starts a new thread, and _zs always holds the latest signs so that
    ''' fillwith can drop older answers. An empty list leaves ListWith and _zs as they were.
    ''' </summary>
    Private Sub CaseItemLists_ListChanged(ByVal zs As String) Handles CaseItemLists.ListChanged

        If zs <> "" Then
            _zs = zs
            Dim t As New System.Threading.Thread(AddressOf loadwith)
            t.Name = "load accompany"
            t.Start()
        End If
    End Sub

    Private Sub loadwith()
        Dim ds As System.Data.DataSet
        ' Copied at the start so the answer stays tagged with the signs it was fetched for, even
        ' if _zs changes meanwhile.
        Dim zs As String = Me._zs
        Select Case formstyle
            Case AppNames.westmedicine
                ' Any other formstyle leaves ds Nothing, so nothing is shown.
                ds = cfsv.GetAccompany(zs, True)
            Case AppNames.standard
                ds = cfsv.GetAccompany(zs)
        End Select
        If ds Is Nothing Then Exit Sub
        Try
            Me.BeginInvoke(New Action(Of DataSet, String)(AddressOf fillwith), ds, zs)
        Catch ex As InvalidOperationException
            ' The collector has been closed while the list was loading.
        End Try
    End Sub

    ''' <summary>
    ''' Fills ListWith on the form's own thread, which Mono does not switch to by itself. An answer
    ''' for signs that have changed since is dropped: the thread started for the newer ones fills it.
    ''' </summary>
    Private Sub fillwith(ByVal ds As DataSet, ByVal zs As String)
        If zs <> Me._zs Then Exit Sub
        Me.ListWith.Items.Clear()
        Dim dr As DataRow

        For Each dr In ds.Tables(0).Rows
            Me.ListWith.Items.Add(dr.Item(0).ToString())
        Next

    End Sub


    ''' <summary>
    ''' Works like MoveToCaseList, but takes the item from the accompanying list.
    ''' </summary>
    Private Sub ListWith_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListWith.Click
        Try

            If ListWith.SelectedItems.Count = 0 Then Exit Sub

            If IncludeCase(ListWith.SelectedItem.ToString) Then '重复添加
                Exit Sub
            End If
            CaseItemLists.Add(ListWith.SelectedItem.ToString)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub loadQueryXml()
        ' Filled aside and then published whole, so no search reads a half-filled list.
        Dim ds As New DataSet
        ds.ReadXml(AppResPath + "\AreaQ.xml")
        dsSource = ds
        IsLoad = True
        setpos(AdjustControl.independence)
    End Sub

    ''' <summary>
    ''' Turns True only when the read finishes, so returning to the query tab before then starts
    ''' another read, and queryLoader then points at the newer thread.
    ''' </summary>
    Dim IsLoad As Boolean = False
    ''' <summary>The thread reading AreaQ.xml, which the search waits for.</summary>
    Dim queryLoader As System.Threading.Thread
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If IsLoad Then Exit Sub
        ' queryLoader is set before Start, so a search begun meanwhile joins this thread.
        If TabControl1.SelectedTab.Text = "查询" Then
            Dim t As New System.Threading.Thread(AddressOf loadQueryXml)
            t.Name = "load areaq.xml"
            queryLoader = t
            t.Start()
        End If
    End Sub

    ''' <summary>
    ''' The icon index carries the state: 0 only expands, 1 becomes 2 and adds the text unless it is
    ''' present, and 2 becomes 1 and removes the text. Only the first selection after a rebuild or
    ''' save is cancelled; other selections go ahead.
    ''' </summary>
    Private Sub TreeView1_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeSelect
        If bFirstSelect Then
            bFirstSelect = False
            e.Cancel = True
            Return
        End If
        Select Case e.Node.ImageIndex
            Case 0 '禁止，展开
                e.Node.Expand()
            Case 1
                e.Node.ImageIndex = 2
                e.Node.SelectedImageIndex = 2
                ' The icon changes even when the text is already in the list, so the node shows as
                ' added either way.
                If IncludeCase(e.Node.Text) Then Exit Sub
                CaseItemLists.Add(e.Node.Text)

            Case 2
                e.Node.ImageIndex = 1
                e.Node.SelectedImageIndex = 1
                CaseItemLists.Remove(e.Node.Text)
        End Select

    End Sub

    ''' <summary>
    ''' A click on the node that is already selected raises no BeforeSelect, so it is toggled here as
    ''' BeforeSelect toggles any other clicked node. The click comes before the selection moves.
    ''' </summary>
    Private Sub TreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        Dim hit As TreeViewHitTestLocations = TreeView1.HitTest(e.Location).Location
        ' Only a left click on the label or icon counts, so clicks on the expand box or the empty
        ' part of the row leave the node as it is.
        If e.Node Is TreeView1.SelectedNode And e.Button = MouseButtons.Left And (hit = TreeViewHitTestLocations.Label Or hit = TreeViewHitTestLocations.Image) Then
            TreeView1_BeforeSelect(sender, New TreeViewCancelEventArgs(e.Node, False, TreeViewAction.ByMouse))
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

    End Sub
End Class
