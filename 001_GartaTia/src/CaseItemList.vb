''' <summary>
''' Keeps a stack of CaseItem controls, one per complaint key, and mirrors them to the CaseDetail
''' rows whose Id equals binglId. DataBind reads those rows into new items, Add and Remove change
''' the list by key, and SaveToDB writes the items back by updating, inserting and deleting rows.
''' CurrentZs holds the keys as one comma-delimited string, and each change made to it by DataBind,
''' Add or Remove raises ListChanged with the outer commas trimmed. The shared connection cn is
''' closed and reopened at the start of each database method, so a call does not depend on the state
''' a previous one left.
''' </summary>
Public Class CaseItemList
    ''' <summary>
    ''' Key of the record whose CaseDetail rows are read and written; it must be set before DataBind
    ''' or SaveToDB, which both filter on CaseDetail.Id = binglId.
    ''' </summary>
    Public binglId As String
    Friend Event ListChanged(ByVal zs As String)
    Friend Event CharactChanged(ByRef ci As CaseItem, ByVal type As CaseItemDetailType)
    ''' <summary>
    ''' Keys are joined as ",a,b," with a comma at each end, so Remove can match a whole entry by
    ''' searching for "," &amp; key &amp; ","; removing "b" leaves ",a,", and listeners then receive
    ''' "a".
    ''' </summary>
    Public CurrentZs As String = ","
    Public Enum CaseItemDetailType As Byte
        time = 0
        otherwise = 1
    End Enum

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

    ''' <summary>
    ''' Only the declaring class can raise its events, so this lets other code in the assembly fire
    ''' CharactChanged through the list.
    ''' </summary>
    Friend Function OnCharactChanged(ByRef ci As CaseItem, ByVal type As CaseItemDetailType)
        RaiseEvent CharactChanged(ci, type)
    End Function
    Default Public ReadOnly Property my(ByVal i As Integer) As CaseItem
        Get
            Return Me.Controls(i)
        End Get
    End Property
    ''' <summary>
    ''' Returns the first item whose Text equals name; with no match the getter ends without a
    ''' Return and yields Nothing.
    ''' </summary>
    Default Public ReadOnly Property my(ByVal name As String) As CaseItem
        Get
            For Each ctrl As Control In Me.Controls
                If ctrl.Text = name Then
                    Return ctrl
                End If
            Next
        End Get
    End Property
    Public Sub DataBind()
        If cn.State = ConnectionState.Open Then
            cn.Close()
        End If
        cn.Open()
        Dim hzjz As OleDb.OleDbDataReader
        ' The ordinals read below expect CaseDetail.* to give the key text at 1, year, month and
        ' day as Int16 at 2 to 4, two nullable detail texts at 5 and 6, the serious flag at 7 and
        ' the level at 8.
        Dim cds As String = "SELECT CaseDetail.* FROM(CaseDetail) WHERE (((CaseDetail.Id)=?))"
        Dim cd As New OleDb.OleDbCommand(cds, cn)
        cd.Parameters.AddWithValue("?", binglId)
        hzjz = cd.ExecuteReader
        Dim ci As CaseItem
        Do While hzjz.Read
            ci = New CaseItem
            ci.Text = hzjz.GetString(1)
            ci.txtYear.Text = hzjz.GetInt16(2)
            ci.txtMonth.Text = hzjz.GetInt16(3)
            ci.txtDay.Text = hzjz.GetInt16(4)
            If Not hzjz.IsDBNull(5) Then ci.txtTd1.Text = hzjz.GetString(5)
            If Not hzjz.IsDBNull(6) Then ci.txtTd2.Text = hzjz.GetString(6)
            ci.level = hzjz.GetInt16(8)
            Me.Controls.Add(ci)
            ci.Dock = DockStyle.Top
            ci.chkSerious.Checked = hzjz.GetBoolean(7)
            CurrentZs &= hzjz.GetString(1) & ","
        Loop
        hzjz.Close()
        cn.Close()
        RaiseEvent ListChanged(CurrentZs.Trim(","))
    End Sub
    Public Sub SaveToDB()
        Try
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
            cn.Open()
            Dim sql As String = "SELECT CaseDetail.CaseID, CaseDetail.ZhengSu, CaseDetail.BingCheng_year, CaseDetail.BingCheng_months, CaseDetail.BingCheng_days, CaseDetail.Details1, CaseDetail.Details2, CaseDetail.IsSerious, CaseDetail.Id FROM(CaseDetail) WHERE (((CaseDetail.Id)=?))"
            Dim da As New OleDb.OleDbDataAdapter
            Dim cd As New OleDb.OleDbCommandBuilder(da)
            da.SelectCommand = New OleDb.OleDbCommand(sql, cn)
            da.SelectCommand.Parameters.AddWithValue("?", binglId)
            Dim ds As New DataSet
            Dim dt As New DataTable("CaseDetail")
            ds.Tables.Add(dt)
            da.FillSchema(ds, SchemaType.Source, "CaseDetail")
            da.Fill(ds.Tables("CaseDetail"))
            Dim del(-1) As Integer
            Dim i As Short
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    Dim matched As Boolean = False
                    For Each ctrl As Control In Me.Controls
                        Dim ci As CaseItem = ctrl
                        ' A row is matched to the first item whose GroupBox1 text equals its
                        ' ZhengSu, and only that item's values are copied; Short.Parse throws on
                        ' non-numeric duration text, which the Catch turns into a closed
                        ' connection and a rethrow.
                        If dt.Rows(i).Item("ZhengSu") = ci.GroupBox1.Text Then
                            dt.Rows(i).Item("BingCheng_year") = Short.Parse(ci.txtYear.Text)
                            dt.Rows(i).Item("BingCheng_months") = Short.Parse(ci.txtMonth.Text)
                            dt.Rows(i).Item("BingCheng_days") = Short.Parse(ci.txtDay.Text)
                            dt.Rows(i).Item("Details1") = ci.txtTd1.Text
                            dt.Rows(i).Item("Details2") = ci.txtTd2.Text
                            dt.Rows(i).Item("IsSerious") = ci.chkSerious.Checked
                            matched = True
                            Exit For
                        End If
                    Next
                    If Not matched Then
                        ReDim Preserve del(del.Length)
                        del(del.Length - 1) = dt.Rows(i).Item("CaseID")
                    End If
                Next
            End If
            '正常的情况,list中条目比datatable中多
            If Me.Controls.Count > 0 Then
                ' Each item with no row of the same ZhengSu gets a new row tied to binglId; CaseID
                ' is not set here.
                For i = 0 To Me.Controls.Count - 1
                    Dim matched As Boolean = False
                    Dim ci As CaseItem = Me.Controls(i)
                    For Each r As DataRow In dt.Rows
                        If r.Item("ZhengSu") = ci.GroupBox1.Text Then
                            matched = True
                        End If
                    Next
                    If Not matched Then
                        Dim r As DataRow = dt.NewRow
                        r.Item("ZhengSu") = ci.GroupBox1.Text
                        r.Item("BingCheng_year") = Short.Parse(ci.txtYear.Text)
                        r.Item("BingCheng_months") = Short.Parse(ci.txtMonth.Text)
                        r.Item("BingCheng_days") = Short.Parse(ci.txtDay.Text)
                        r.Item("Details1") = ci.txtTd1.Text
                        r.Item("Details2") = ci.txtTd2.Text
                        r.Item("IsSerious") = ci.chkSerious.Checked
                        r.Item("Id") = binglId
                        dt.Rows.InsertAt(r, 0)
                    End If
                Next
            End If

            ' Deletion waits until the insert pass is done because a deleted row stays in dt.Rows
            ' and reading its ZhengSu in the loop above would throw; Find locates each row by the
            ' primary key that FillSchema loaded.
            If del.Length > 0 Then
                For i = 0 To del.Length - 1
                    dt.Rows.Find(del(i)).Delete()
                Next
            End If
            ' The command builder derives the INSERT, UPDATE and DELETE commands from the select,
            ' and Update applies each row according to its RowState.
            da.Update(dt)
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Throw
        End Try
    End Sub
    Public Function Add(ByVal key As String) As CaseItem
        Dim ci As New CaseItem
        ci.Text = key
        ci.Dock = DockStyle.Top
        Me.Controls.Add(ci)
        ' The key is appended without checking for an existing one, so the same key can appear
        ' twice in CurrentZs.
        CurrentZs &= key & ","
        RaiseEvent ListChanged(CurrentZs.Trim(","))
        Return ci
    End Function
    Public ReadOnly Property length() As Short
        Get
            Return Me.Controls.Count
        End Get
    End Property
    Public ReadOnly Property items() As CaseItem()
        Get
            Dim tems(Me.Controls.Count - 1) As CaseItem
            For i As Short = 0 To Me.Controls.Count - 1
                tems(i) = Me.Controls(i)
            Next
            Return tems
        End Get
    End Property
    ''' <summary>
    ''' Clears the check of the first other checked item and stops, so when it runs on every check
    ''' at most one item stays checked; every control is cast to CaseItem, so a control of another
    ''' type throws.
    ''' </summary>
    Public Function CheckedChanged(ByVal key As String)
        Dim tmp As Control
        For Each tmp In Me.Controls
            If Not (tmp Is Nothing) Then
                If CType(tmp, CaseItem).Text <> key Then
                    If CType(tmp, CaseItem).Checked Then
                        CType(tmp, CaseItem).Checked = False
                        Exit For
                    End If
                End If
            End If
        Next
    End Function
    Public Function Remove(ByVal key As String)
        ' A copy is walked, so removing an item does not skip the one after it.
        For Each tmp As Control In Me.Controls.Cast(Of Control).ToArray()
            If Not (tmp Is Nothing) Then
                If CType(tmp, CaseItem).Text = key Then
                    Me.Controls.Remove(tmp)
                End If
            End If
        Next
        CurrentZs = CurrentZs.Replace("," & key & ",", ",")
        RaiseEvent ListChanged(CurrentZs.Trim(","))
    End Function
    ''' <summary>
    ''' Removes the controls only; CurrentZs keeps its keys and no ListChanged is raised.
    ''' </summary>
    Public Function Clear()
        Me.Controls.Clear()
    End Function

End Class
