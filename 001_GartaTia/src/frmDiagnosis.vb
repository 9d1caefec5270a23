''' <summary>
''' Shows a checklist of differential diagnoses and records the ones the user checks. The
''' constructor turns a semicolon-separated source of "name#checklist" entries into numbered
''' DiagItem controls. Button2 inserts one CaseDetail row per checked entry for the record in
''' BinglId. It then has DataOprate recompute and save the main and next symptom strings, leaving
''' them in mainzs and nextzs. Button1 closes without saving.
''' </summary>
Public Class frmDiagnosis

    Public Sub New(ByVal source As String)
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化
        Dim m_items As String() = source.Split(";")
        Dim newItem As DiagItem
        For Each item As String In m_items
            ' Empty entries, such as after a trailing semicolon, are skipped; text before the
            ' first "#" becomes the numbered label and the rest becomes chklist, so "X#a,b" as the
            ' second entry shows "2、 X".
            If item <> "" Then
                newItem = New DiagItem
                Dim idx As Integer = item.IndexOf("#")
                newItem.LabDisease.Text = Me.DiagItems.Controls.Count + 1 & "、 " & item.Substring(0, idx)
                newItem.chklist = item.Substring(idx + 1, item.Length - idx - 1)
                Me.DiagItems.Add(newItem)
            End If
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Record key used both for the inserted rows and for DataOprate; set it before Button2 is
    ''' clicked.
    ''' </summary>
    Friend BinglId As String

    Public mainzs As String
    Public nextzs As String

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim m_checked As String() = Me.DiagItems.Checked

        ' With nothing checked no data is written, but the form still closes.
        If m_checked Is Nothing Then
            '目前还没有操作
        Else
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
            cn.Open()

            '提交鉴别诊断
            Dim sql As String = "SELECT CaseID, ZhengSu, Id FROM CaseDetail WHERE (Id=?)"
            Dim daUNCompleCase As New OleDb.OleDbDataAdapter
            ' The command builder derives the INSERT command from the select, and Update uses it
            ' for the added rows.
            Dim CmdBuilder As New OleDb.OleDbCommandBuilder(daUNCompleCase)
            daUNCompleCase.SelectCommand = New OleDb.OleDbCommand(sql, cn)
            daUNCompleCase.SelectCommand.Parameters.AddWithValue("?", BinglId)
            Dim ds As New DataSet
            Dim tbUncomplecase As New DataTable("CaseDetail")
            ds.Tables.Add(tbUncomplecase)
            daUNCompleCase.FillSchema(ds, SchemaType.Source, "CaseDetail")
            daUNCompleCase.Fill(ds.Tables("CaseDetail"))

            Dim row As DataRow
            For Each item As String In m_checked
                row = tbUncomplecase.NewRow()
                row.Item("ZhengSu") = item
                row.Item("Id") = BinglId
                tbUncomplecase.Rows.InsertAt(row, 0)
            Next

            daUNCompleCase.Update(tbUncomplecase)

            ' The connection is closed before DataOprate runs, after the new rows are already
            ' saved.
            cn.Close()

            Dim dop As DataOprate

            dop = New DataOprate(BinglId)
            ' UpdateLevel's result is split, and the split parts, not the return value, end up in
            ' mainzs and nextzs before being saved.
            nextzs = dop.UpdateLevel()
            dop.SplitZs(nextzs)

            mainzs = dop.mzs
            nextzs = dop.nzs

            dop.Save(mainzs, nextzs)
        End If

        Me.Close()
    End Sub

End Class
