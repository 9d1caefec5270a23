' Builds report.html from an HTML template chosen by formstyle, fills its @-placeholders from one
' huanze record and opens the result through the shell. OpenReport copies the template into place,
' reads the template text, passes it through WriteData and writes the result over the copy.
' WriteData opens the shared connection cn, reads the record whose id equals BinglId, and returns
' the template unchanged when BinglId is empty.
Imports System.IO
Public Class clsReport
    Public BinglId As String
    Sub OpenReport()
        Dim templatePath As String
        Select Case formstyle
            Case AppNames.standard
                templatePath = AppResPath & "\Template.html"
            Case AppNames.westmedicine
                templatePath = AppResPath & "\wTemplate.html"
        End Select

        Dim reportPath As String = AppResPath & "\report.html"
        ' If formstyle matches neither case, templatePath stays Nothing and File.Exists returns
        ' False for it, so no report is made.
        If Not File.Exists(templatePath) Then
            Exit Sub
        End If
        Dim template As StreamReader = New StreamReader(templatePath)
        ' A report.html that can't be replaced (e.g. open in another program) is reported, not made.
        Try
            If File.Exists(reportPath) Then
                File.Delete(reportPath)
            End If
            File.Copy(templatePath, reportPath)
        Catch ex As Exception
            template.Close()
            CFMsgBox(ex.Message, MessageBoxButtons.OK)
            Exit Sub
        End Try
        ' StreamWriter truncates the file, so the copied template text is replaced by the
        ' filled-in version.
        Dim report As StreamWriter = New StreamWriter(reportPath)
        Dim tmp As String = template.ReadToEnd()
        report.Write(WriteData(tmp))
        template.Close()
        report.Flush()
        report.Close()
        System.Diagnostics.Process.Start(AppResPath & "\report.html")
    End Sub
    Private Function WriteData(ByVal template As String) As String
        On Error GoTo errhandle
        Dim ds As New DataSet, da As New OleDb.OleDbDataAdapter
        ' Without a connection the function returns Nothing, and the report file is left empty.
        If cn Is Nothing Then
            Exit Function
        End If
        If cn.State = ConnectionState.Open Then
            cn.Close()
        End If
        cn.Open()
        If BinglId <> "" Then
            da.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM huanze where id = ?", cn)
            da.SelectCommand.Parameters.AddWithValue("?", BinglId)
        Else
            cn.Close()
            Return template
        End If
        da.Fill(ds)
        ' Only the first returned row is used; with no row, Rows(0) throws and the handler below
        ' returns the error text wrapped in <xml> in place of the report body.
        template = template.Replace("@BinglID", ds.Tables(0).Rows(0).Item("BinglID").ToString)
        template = template.Replace("@huanze_name", ds.Tables(0).Rows(0).Item("name").ToString)
        template = template.Replace("@xingb", ds.Tables(0).Rows(0).Item("xingb").ToString)
        template = template.Replace("@wet", ds.Tables(0).Rows(0).Item("wet").ToString)
        template = template.Replace("@Birthday", ds.Tables(0).Rows(0).Item("Birthday").ToString)
        template = template.Replace("@BornAddr", ds.Tables(0).Rows(0).Item("BornAddr").ToString)
        template = template.Replace("@address", ds.Tables(0).Rows(0).Item("address").ToString)
        template = template.Replace("@Postcode", ds.Tables(0).Rows(0).Item("Postcode").ToString)
        template = template.Replace("@telcode", ds.Tables(0).Rows(0).Item("telcode").ToString)
        template = template.Replace("@DrName", ds.Tables(0).Rows(0).Item("DrName").ToString)
        template = template.Replace("@jzhendate", ds.Tables(0).Rows(0).Item("jzhendate").ToString)
        template = template.Replace("@bianz", ds.Tables(0).Rows(0).Item("bianz").ToString)
        template = template.Replace("@chufang", ds.Tables(0).Rows(0).Item("chufang").ToString)
        template = template.Replace("@Jiliang", ds.Tables(0).Rows(0).Item("Jiliang").ToString)
        ' If the UnitName setting is missing, str is Nothing and String.Replace then removes the
        ' @UnitName placeholder.
        Dim str As String = System.Configuration.ConfigurationSettings.AppSettings.Get("UnitName")
        template = template.Replace("@UnitName", str)
        template = template.Replace("@BinglSummary", GetBinglSummary(BinglId))
        template = template.Replace("@ContactInfo", GetContactInfo())
        cn.Close()
        Return template
errhandle:
        If Err.Number Then
            CFMsgBox(Err.Description, MessageBoxButtons.OK)
            If Not cn Is Nothing Then
                If cn.State = ConnectionState.Open Then
                    cn.Close()
                End If
            End If
            Return "<xml>" & Err.Description & "</xml>"
        End If
    End Function
End Class
