' Shows a checkable tree loaded from an XML file and keeps the checked node names in SelectValue
' as a comma list. xmlFile must be set before the form loads. AddNode recursively copies each
' element's Name attribute into tree nodes. Checking a node unchecks its checked ancestors and
' descendants and deletes their names before appending its own, while unchecking a node removes
' its name.
Imports System.Xml

Public Class dlgSelecter

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Private mEvFile As String   '-- Temporary xml file for evidence
    Dim xmlDoc As New xml.XmlDocument
    Private dtCaseDetail As DataTable
    Dim sEvidence As String
    Public SelectValue As String
    Public xmlFile As String
    Private CaseItemCollection() As CaseItem

    '-- Make necessary child node of the tree
    Private Sub AddNode( _
        ByRef XMLNode As Xml.XmlNode, _
        ByRef TreeNode As TreeNode, _
        ByRef myTreeView As TreeView)
        ' On any error, such as an element with no Name attribute, a message box is shown and this
        ' call stops. Nodes added earlier remain in the tree.
        On Error GoTo ErrX

        Dim myNode As TreeNode

        ' A missing tree node means XMLNode is the root. Each of its children becomes a top-level
        ' tree node, and their children are added beneath it.
        If TreeNode Is Nothing Then
            '-- If it's top node
            For Each node1 As Xml.XmlNode In XMLNode.ChildNodes
                myNode = myTreeView.Nodes.Add(node1.Attributes.GetNamedItem("Name").InnerText)
                For Each node2 As Xml.XmlNode In node1.ChildNodes
                    AddNode(node2, myNode, myTreeView)
                Next
            Next
        Else
            '-- If it's child node of a certain node
            myNode = TreeNode.Nodes.Add(XMLNode.Attributes.GetNamedItem("Name").InnerText)
            For Each node3 As Xml.XmlNode In XMLNode.ChildNodes
                AddNode(node3, myNode, myTreeView)
            Next
        End If
        Exit Sub

ErrX:
        MsgBox("加载节点失败，导致该错误可能的原因是：" & Err.Description)
    End Sub

    Private Function keepSimple(ByVal node As TreeNode) As Boolean
        ' Or evaluates both sides, so both clears run. clearParent returns True, so the loop ends
        ' after one pass.
        While Not (clearParent(node) Or clearSon(node))
            '-- Do NOTHING
        End While
        Return True
    End Function

    '----清除父节点中所有为真的节点
    Private Function clearParent(ByVal node As TreeNode) As Boolean
        Dim pnode As TreeNode = node.Parent
        While Not (pnode Is Nothing)
            If pnode.Checked Then
                sEvidence = deleteEvidence(sEvidence, pnode.Text)
                ' Setting Checked raises AfterCheck again for this node, re-entering the handler.
                pnode.Checked = False
            End If
            pnode = pnode.Parent
        End While
        Return True
    End Function

    '----清除子节点中为真的节点
    Private Function clearSon(ByVal node As TreeNode) As Boolean
        Dim eachnode As TreeNode = node.FirstNode
        While Not (eachnode Is Nothing)
            If Not (eachnode Is Nothing) Then
                If eachnode.Checked Then
                    sEvidence = deleteEvidence(sEvidence, eachnode.Text)
                    eachnode.Checked = False
                End If
            End If
            ' Recursing before moving to the next sibling clears the whole subtree depth-first.
            clearSon(eachnode)
            eachnode = eachnode.NextNode
        End While

    End Function

    '----将sDelStr在prevStr中相应的节点清除
    Private Function deleteEvidence(ByVal prevStr As String, ByVal delStr As String) As String
        Dim bFindNode As Boolean = False
        Dim i As Integer
        Dim arrStr() As String = Split(prevStr, ",")
        Dim sReturn As String

        '-- Set flag for the string need to delete
        For i = 0 To arrStr.Length - 1
            ' From the first match on, each entry takes the value of the next and the last becomes
            ' empty, which is then dropped. Deleting b from "a,b,c" shifts the entries to a,c,""
            ' and returns "a,c". Only one occurrence is removed.
            If arrStr(i) = delStr Then bFindNode = True
            If bFindNode Then
                If i <> arrStr.Length - 1 Then
                    arrStr(i) = arrStr(i + 1)
                Else
                    arrStr(i) = ""
                End If
            End If
        Next

        If bFindNode = True Then
            For i = 0 To arrStr.Length - 2
                sReturn = sReturn & arrStr(i) & ","
            Next
        End If
        If sReturn <> "" Then
            sReturn = Strings.Left(sReturn, sReturn.Length - 1)
        End If
        Return sReturn
    End Function

    '-- After check the node, make all child nodes checked
    Private Sub tvwSelecter_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwSelecter.AfterCheck
        ' sEvidence is reloaded from SelectValue because the helper methods edit it as working
        ' state.
        sEvidence = SelectValue
        If e.Node.Checked Then
            If sEvidence <> "" Then
                While Not (keepSimple(e.Node))
                End While
                ' Appended only after checked ancestors and descendants are removed, which can leave
                ' nothing before it.
                sEvidence = If(sEvidence = "", e.Node.Text, sEvidence & "," & e.Node.Text)
            Else
                sEvidence = e.Node.Text
            End If
        Else
            sEvidence = deleteEvidence(sEvidence, e.Node.Text)
        End If
        SelectValue = sEvidence
    End Sub

    '-- Load infomation into treeview
    Private Sub dlgSelecter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-- Load xml to Xmldoc object
        xmlDoc.Load(xmlFile)

        '-- Load root node the selecter
        Dim objNode As xml.XmlNode
        ' The document's second child node is used as the root, so a node such as an XML
        ' declaration is expected before the root element.
        objNode = xmlDoc.ChildNodes.Item(1)
        Dim topNode As TreeNode
        tvwSelecter.Nodes.Clear()
        AddNode(objNode, topNode, tvwSelecter)

        '-- Expand the whole tree, easy for the user
        Me.tvwSelecter.Nodes.Item(0).Expand()
    End Sub

End Class
