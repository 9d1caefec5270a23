''' <summary>
''' Saves the price data set to XML and, for the west-medicine style, also sends a filtered copy to
''' the web service. In the standard style the current page is stored, price.xml is written with its
''' schema and finished(True) is raised. In the west-medicine style a user must be logged in, so
''' frmLogon is shown when curUserID is empty. Then start is raised and HandleRange writes
''' wPrice.xml, sends the rows whose jg is not '0' through SetRange, and raises finished with the
''' service's answer.
''' </summary>
Public Class clsSaveData
    Friend Event start()
    Friend Event finished(ByVal rtn As Boolean)
    Sub SaveData()
        Try
            Select Case formstyle

                Case AppNames.standard
                    fmMain.fmprice.SaveCurPage2DataTable()
                    fmMain.fmprice.xmlds.WriteXml(AppResPath & "//price.xml", XmlWriteMode.WriteSchema)
                    RaiseEvent finished(True)
                Case AppNames.westmedicine
                    If curUserID = "" Then
                        Dim fmlogon As New frmLogon
                        If Not fmlogon.Inifaild Then
                            fmlogon.ShowDialog()
                        End If
                    End If
                    If curUserID <> "" Then
                        RaiseEvent start()
                        HandleRange()
                    End If
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub HandleRange()
        On Error GoTo Errhandle
        fmMain.fmprice.SaveCurPage2DataTable()
        ' The full data is written first; the removals below work on a copy, so xmlds keeps its
        ' columns for the next save.
        fmMain.fmprice.xmlds.WriteXml(AppResPath & "//wPrice.xml", XmlWriteMode.WriteSchema)
        Dim rangeds As DataSet = fmMain.fmprice.xmlds.Copy
        ' The first relation and the first constraint of the second table are removed before any
        ' column, since a column still used by one cannot be dropped; columns go in the order 8,
        ' 2, 0 so each removal leaves the lower indices unchanged.
        rangeds.Relations.RemoveAt(0)
        rangeds.Tables(1).Constraints.RemoveAt(0)
        rangeds.Tables("Price").Columns.RemoveAt(8)
        rangeds.Tables("Price").Columns.RemoveAt(2)
        rangeds.Tables("Price").Columns.RemoveAt(0)
        Dim drs() As DataRow = rangeds.Tables("Price").Select("jg<>'0'"), ds As DataSet = New DataSet
        Dim DataTable1 As DataTable = rangeds.Tables("Price").Clone
        Dim mdr As DataRow
        For Each mdr In drs
            DataTable1.ImportRow(mdr)
        Next
        DataTable1.Columns.RemoveAt(1)
        ds.Tables.Add(DataTable1)
        If cfsv Is Nothing Then
            cfsv = New oblavik.ChufangService
            cfsv.Timeout = 3600000
            cfsv.CookieContainer = New System.Net.CookieContainer
        End If
        Dim rtn As Boolean
        rtn = cfsv.SetRange(Cipher(curUserID, "lijfe"), ds)
        RaiseEvent finished(rtn)
        Exit Sub
Errhandle:
        If Err.Number Then
            MessageBox.Show(Err.Description)
        End If
    End Sub

End Class
