''' <summary>
''' Reads and writes one huanze record, chosen by its ID, together with its CaseDetail rows. All
''' work goes through one OleDbDataAdapter whose commands share a single transaction, begun in New
''' on the shared connection cn. Each save method fills a DataTable from the select command, then
''' edits or adds a row, sets mRoute and calls Update; it commits, or it rolls back and rethrows.
''' The RowUpdated handler does the follow-up work that needs the new row key: by mRoute it adopts
''' that key as mBinglId, copies the old record's CaseDetail rows to it, or inserts CaseDetail rows
''' prepared by ImportBingl. ImportBingl and the Find_ and FillListQuery helpers hand their parsed
''' text to the handler through instance fields, so they must finish before Update runs.
''' </summary>
Public Class BinglDataAdapter
    ''' <summary>
    ''' "-1" marks a record not yet stored, and the select then finds no row. RowUpdated replaces
    ''' the value with the new key after an insert: for SaveBaseInfo only while it is still "-1",
    ''' and always for the import, copy and modify routes.
    ''' </summary>
    Private mBinglId As String = "-1"
    ''' <summary>
    ''' WithEvents lets binglAdp_RowUpdated run after each row that Update sends to the database.
    ''' </summary>
    Dim WithEvents binglAdp As New OleDb.OleDbDataAdapter
    Enum RouteFlag
        SaveBaseInfo
        SaveServiceInfo
        SaveImportBingl
        SaveModifiedChufang
        SaveCopiedBingl
    End Enum
    ''' <summary>
    ''' Each save method sets this just before Update, and RowUpdated branches on it, so it must
    ''' always name the operation in progress.
    ''' </summary>
    Dim mRoute As RouteFlag
    ''' <summary>
    ''' Begun only in New; each save method ends it with Commit or Rollback.
    ''' </summary>
    Dim binglTrans As OleDb.OleDbTransaction
    Dim binglConn As OleDb.OleDbConnection
    Dim cmdGetIdentity As OleDb.OleDbCommand
    ''' <summary>
    ''' Only RowUpdated executes this command, and it replaces CommandText and the parameters before
    ''' each run.
    ''' </summary>
    Dim cmdCaseInset As OleDb.OleDbCommand
    ''' <summary>
    ''' CaseDetail entries taken from the imported patient in ImportBingl. When this is Nothing,
    ''' RowUpdated builds rows from the parsed strings below instead.
    ''' </summary>
    Dim zss As oblavik.zs()
    ''' <summary>
    ''' While ImportBingl parses, strCase holds the comma list still left and strSerious holds its
    ''' first item. RowUpdated tests strCase for Nothing to decide whether to insert the parsed
    ''' rows.
    ''' </summary>
    Dim strCase, strSerious As String
    ''' <summary>
    ''' strhj collects items found in Otherwise.xml and strsj items found in Time.xml, each with a
    ''' leading comma that the Find_ methods trim. Neither is reset between calls.
    ''' </summary>
    Dim strhj As String = ""
    Dim strsj As String = ""
    ''' <summary>
    ''' Items left after the serious item and the Otherwise.xml and Time.xml matches are taken out;
    ''' each non-empty one becomes its own CaseDetail row.
    ''' </summary>
    Dim aryOthers() As String
    ReadOnly Property BinglId() As String
        Get
            Return mBinglId
        End Get
    End Property

    ''' <summary>
    ''' Commits what the transaction holds and closes the shared connection; commands on this
    ''' instance cannot run after this.
    ''' </summary>
    Sub Close()
        binglTrans.Commit()
        binglConn.Close()
    End Sub

    ''' <summary>
    ''' Closes the shared connection without committing or rolling back the transaction.
    ''' </summary>
    Protected Overloads Sub Dispose(ByVal disposing As Boolean)
        binglConn.Close()
    End Sub
    Sub New(Optional ByVal Id As String = "-1")
        ' Reopens cn so the transaction below starts on a freshly opened connection; closing cn
        ' ends any other work still open on it.
        If cn.State = ConnectionState.Open Then cn.Close()
        cn.Open()
        binglConn = cn
        ' Every command built here is given this transaction, because OleDb refuses to execute a
        ' command on a connection with a pending local transaction unless the command carries it.
        binglTrans = binglConn.BeginTransaction
        mBinglId = Id
        Dim InsertBinglCmd As OleDb.OleDbCommand
        Dim UpdateBinglCmd As OleDb.OleDbCommand

        ' Matches on huanze.id. When no record has that ID, the table comes back empty, and
        ' SaveBaseInfo treats that as a new record.
        Dim strSelect As String = "SELECT huanze.ID, huanze.BinglID, huanze.name, huanze.xingb, huanze.wet, huanze.Birthday, " & _
        "huanze.BornAddr, huanze.address, huanze.Postcode, huanze.telcode, huanze.body_mainzs, huanze.body_nextzs, " & _
        "huanze.numyao, huanze.DrName, huanze.jzhendate, huanze.bianz, huanze.xyzhend, " & _
        "huanze.xyzdname, huanze.jjz, huanze.GuoMin, huanze.chufang, huanze.Jiliang, huanze.Price, huanze.[Catalog] " & _
        "FROM huanze WHERE (((huanze.id)=?))"
        binglAdp.SelectCommand = New OleDb.OleDbCommand(strSelect, binglConn, binglTrans)
        ' IdParameter copies the current mBinglId as the value. Later changes to mBinglId made in
        ' RowUpdated therefore do not reach the select, update or delete commands, which keep the
        ' ID given to New.
        binglAdp.SelectCommand.Parameters.Add(IdParameter("@Id", mBinglId))
        Dim strInsert As String = "INSERT INTO huanze ( BinglID, name, xingb, wet, Birthday, " & _
                   "BornAddr, address, Postcode, telcode, body_mainzs, body_nextzs, " & _
                   "numyao, DrName, jzhendate, bianz, xyzhend, xyzdname, jjz, GuoMin, " & _
                   "chufang, Jiliang, Price, [Catalog] ) " & _
                   "Values(mBinglId, name, xingb, wet, Birthday, BornAddr, address, Postcode, telcode, body_mainzs, body_nextzs, numyao, " & _
                   "DrName, jzhendate, bianz, xyzhend, xyzdname, jjz, GuoMin, chufang, Jiliang, Price, @Catalog)"
        ' Each parameter names a source column, so for every added row the adapter takes its value
        ' from the DataRow column of that name.
        InsertBinglCmd = New OleDb.OleDbCommand(strInsert, binglConn, binglTrans)
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("BinglID", OleDb.OleDbType.VarChar, 50, "BinglID"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("name", OleDb.OleDbType.VarChar, 50, "name"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("xingb", OleDb.OleDbType.VarChar, 2, "xingb"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("wet", OleDb.OleDbType.Integer, 3, "wet"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("Birthday", OleDb.OleDbType.Date, 10, "Birthday"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("BornAddr", OleDb.OleDbType.VarChar, 200, "BornAddr"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("address", OleDb.OleDbType.VarChar, 200, "address"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("Postcode", OleDb.OleDbType.VarChar, 50, "Postcode"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("telcode", OleDb.OleDbType.VarChar, 20, "telcode"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("body_mainzs", OleDb.OleDbType.VarChar, 50, "body_mainzs"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("body_nextzs", OleDb.OleDbType.VarChar, 255, "body_nextzs"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("numyao", OleDb.OleDbType.Integer, 16, "numyao"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("DrName", OleDb.OleDbType.VarChar, 50, "DrName"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("jzhendate", OleDb.OleDbType.Date, 10, "jzhendate"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("bianz", OleDb.OleDbType.VarChar, 255, "bianz"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("xyzhend", OleDb.OleDbType.VarChar, 255, "xyzhend"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("xyzdname", OleDb.OleDbType.VarChar, 255, "xyzdname"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("jjz", OleDb.OleDbType.VarChar, 255, "jjz"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("GuoMin", OleDb.OleDbType.LongVarWChar, 1000, "GuoMin"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("chufang", OleDb.OleDbType.LongVarWChar, 2000, "chufang"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("Jiliang", OleDb.OleDbType.Integer, 16, "Jiliang"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("Price", OleDb.OleDbType.VarChar, 10, "Price"))
        InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@Catalog", OleDb.OleDbType.Integer, 2, "Catalog"))
        If formstyle = AppNames.westmedicine Then InsertBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@Catalog", OleDb.OleDbType.Integer, 5, "Catalog"))
        binglAdp.InsertCommand = InsertBinglCmd

        ' OleDb binds parameters by position, not by name, so the Add calls below must follow the
        ' placeholder order in this text, ending with @Id.
        Dim strUpdate As String = "UPDATE huanze SET BinglID=@BinglID, name=@name, xingb=@xingb, wet=@wet, " & _
                           "Birthday=@Birthday, BornAddr=@BornAddr, address=@address, Postcode=@Postcode, telcode=@telcode, " & _
                           "body_mainzs=@body_mainzs, body_nextzs=@body_nextzs, numyao=@numyao, DrName=@DrName," & _
                           "jzhendate=@jzhendate, bianz=@bianz, xyzhend=@xyzhend, xyzdname=@xyzdname, jjz=@jjz, " & _
                           "GuoMin=@GuoMin, chufang=@chufang, " & _
                           "Jiliang=@Jiliang, [Catalog]=@Catalog WHERE huanze.Id = @Id"
        UpdateBinglCmd = New OleDb.OleDbCommand(strUpdate, binglConn, binglTrans)
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@BinglID", OleDb.OleDbType.VarChar, 50, "BinglID"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@name", OleDb.OleDbType.VarChar, 50, "name"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@xingb", OleDb.OleDbType.VarChar, 2, "xingb"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@wet", OleDb.OleDbType.Integer, 3, "wet"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@Birthday", OleDb.OleDbType.Date, 10, "Birthday"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@BornAddr", OleDb.OleDbType.VarChar, 200, "BornAddr"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@address", OleDb.OleDbType.VarChar, 200, "address"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@Postcode", OleDb.OleDbType.VarChar, 50, "Postcode"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@telcode", OleDb.OleDbType.VarChar, 20, "telcode"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@body_mainzs", OleDb.OleDbType.VarChar, 50, "body_mainzs"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@body_nextzs", OleDb.OleDbType.VarChar, 255, "body_nextzs"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@numyao", OleDb.OleDbType.Integer, 16, "numyao"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@DrName", OleDb.OleDbType.VarChar, 50, "DrName"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@jzhendate", OleDb.OleDbType.Date, 10, "jzhendate"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@bianz", OleDb.OleDbType.VarChar, 255, "bianz"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@xyzhend", OleDb.OleDbType.VarChar, 255, "xyzhend"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@xyzdname", OleDb.OleDbType.VarChar, 255, "xyzdname"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@jjz", OleDb.OleDbType.VarChar, 255, "jjz"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@GuoMin", OleDb.OleDbType.LongVarWChar, 1000, "GuoMin"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@chufang", OleDb.OleDbType.LongVarWChar, 2000, "chufang"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@Jiliang", OleDb.OleDbType.Integer, 16, "Jiliang"))
        UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@Catalog", OleDb.OleDbType.Integer, 2, "Catalog"))
        ' The key in the WHERE clause comes from the constructor's ID, not from the row being
        ' updated.
        UpdateBinglCmd.Parameters.Add(IdParameter("@Id", mBinglId))
        If formstyle = AppNames.westmedicine Then UpdateBinglCmd.Parameters.Add(New OleDb.OleDbParameter("@Catalog", OleDb.OleDbType.Integer, 5, "Catalog"))
        binglAdp.UpdateCommand = UpdateBinglCmd

        ' The adapter runs this for rows marked deleted, as DelBingl does.
        Dim strDrop As String = "DELETE * FROM huanze where ID=?"
        Dim DeleteBinglCmd As New OleDb.OleDbCommand(strDrop, binglConn, binglTrans)
        DeleteBinglCmd.Parameters.Add(IdParameter("@Id", mBinglId))
        binglAdp.DeleteCommand = DeleteBinglCmd

        ' Runs inside RowUpdated on the same connection and transaction, to read the autonumber
        ' just generated by the insert.
        cmdGetIdentity = New OleDb.OleDbCommand("SELECT @@IDENTITY", binglConn, binglTrans)

        ' This text is built from the constructor's ID, but RowUpdated sets its own CommandText
        ' before every execution of this command.
        Dim strCaseInset As String = _
            "INSERT INTO CaseDetail ( ZhengSu, BingCheng_year, BingCheng_months, BingCheng_days, Details1, Details2, " & _
        "IsSerious, [Level], Id ) " & _
        "SELECT CaseDetail.ZhengSu, CaseDetail.BingCheng_year, CaseDetail.BingCheng_months, CaseDetail.BingCheng_days, " & _
        "CaseDetail.Details1, CaseDetail.Details2, CaseDetail.IsSerious, CaseDetail.Level, " & BinglId & " AS Id " & _
        "FROM(CaseDetail) WHERE (((CaseDetail.Id)=" & mBinglId & "))"

        cmdCaseInset = New OleDb.OleDbCommand
        cmdCaseInset.CommandText = strCaseInset
        cmdCaseInset.Connection = binglConn
        cmdCaseInset.Transaction = binglTrans
    End Sub
    ''' <summary>
    ''' Updates the existing row, or inserts one when the ID matched none, and marks the record
    ''' unfinished. For example, New() followed by SaveBaseInfo inserts a row; if the database
    ''' assigns key 57, RowUpdated sets mBinglId to "57" and the method returns it.
    ''' </summary>
    Public Function SaveBaseInfo(ByVal patient As oblavik.PatientInfo)
        Dim dt As New DataTable
        Dim dr As DataRow
        binglAdp.Fill(dt)
        If dt.Rows.Count > 0 Then
            dr = dt.Rows(0)
        Else
            dr = dt.NewRow
        End If
        Try
            dr("BinglID") = patient.BinglCode
            dr("name") = patient.FullName
            dr("xingb") = patient.Gender
            dr("wet") = patient.Wet
            dr("Birthday") = patient.Birthday
            dr("BornAddr") = patient.BornAddr
            dr("address") = patient.Address
            dr("Postcode") = patient.Postcode
            dr("telcode") = patient.Telephone
            dr("body_mainzs") = patient.body_mainzs
            dr("body_nextzs") = patient.body_nextzs
            dr("numyao") = patient.WeiShu
            dr("Jiliang") = patient.JiLiang
            dr("jjz") = patient.jjz
            dr("GuoMin") = patient.filter
            dr("DrName") = patient.DrName
            dr("jzhendate") = patient.JZDate
            dr("Catalog") = BinglStatus.BinglUnfinished
            If formstyle = AppNames.westmedicine Then dr("Catalog") = BinglStatus.wBinglUnfinished
            ' Only a new row is added to the table. An existing row is just modified, so Update
            ' sends UPDATE for it instead of INSERT.
            If dt.Rows.Count = 0 Then dt.Rows.Add(dr)
            mRoute = RouteFlag.SaveBaseInfo
            binglAdp.Update(dt)
            binglTrans.Commit()
        Catch ex As Exception
            binglTrans.Rollback()
            Throw ex
        End Try
        Return BinglId
    End Function
    ''' <summary>
    ''' Needs an existing row: Rows(0) is read before the Try, so an unknown ID throws
    ''' IndexOutOfRangeException without reaching the rollback below. It writes the service fields,
    ''' marks the record finished and returns Nothing.
    ''' </summary>
    Public Function SaveServiceInfo(ByVal patient As oblavik.PatientInfo)
        Dim dt As New DataTable
        binglAdp.Fill(dt)
        Dim dr As DataRow = dt.Rows(0)
        Try
            dr("jzhendate") = patient.JZDate
            dr("bianz") = patient.Bianz
            dr("xyzhend") = patient.XYZD
            dr("xyzdname") = patient.XYZDName
            dr("jjz") = patient.jjz
            dr("GuoMin") = patient.filter
            dr("chufang") = patient.Recipe
            dr("Catalog") = BinglStatus.BinglFinished
            If formstyle = AppNames.westmedicine Then dr("Catalog") = BinglStatus.wBinglFinished
            mRoute = RouteFlag.SaveServiceInfo
            binglAdp.Update(dt)
            binglTrans.Commit()
        Catch ex As Exception
            binglTrans.Rollback()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Maps the stored row into a PatientInfo. Only jjz and GuoMin are checked for DBNull; a DBNull
    ''' in any other converted column makes its CStr, CDec or CDate call throw, and an unknown ID
    ''' throws at Rows(0). Nothing is committed here.
    ''' </summary>
    Public Function GetPatient() As oblavik.PatientInfo
        Dim patient As New oblavik.PatientInfo
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim cmdGetCaseDetail As OleDb.OleDbCommand
        binglAdp.Fill(dt)
        dr = dt.Rows(0)

        patient.BinglId = CInt(mBinglId)
        patient.BinglCode = CStr(dr("BinglID"))
        patient.FullName = CStr(dr("name"))
        patient.Gender = CStr(dr("xingb"))
        patient.Wet = CDec(dr("wet"))
        patient.Birthday = CDate(dr("Birthday"))
        patient.BornAddr = CStr(dr("BornAddr"))
        patient.Address = CStr(dr("address"))
        patient.Postcode = CStr(dr("Postcode"))
        patient.Telephone = CStr(dr("telcode"))
        patient.body_mainzs = CStr(dr("body_mainzs"))
        patient.body_nextzs = CStr(dr("body_nextzs"))
        patient.WeiShu = CDec(dr("numyao"))
        patient.DrName = CStr(dr("DrName"))
        If Not dr.IsNull("jjz") Then
            patient.jjz = CStr(dr("jjz"))
        Else
            patient.jjz = ""
        End If
        If Not dr.IsNull("GuoMin") Then
            patient.filter = CStr(dr("GuoMin"))
        Else
            patient.filter = ""
        End If
        patient.JZDate = CDate(dr("jzhendate"))
        patient.JiLiang = CDec(dr("Jiliang"))

        cmdGetCaseDetail = New OleDb.OleDbCommand
        cmdGetCaseDetail.CommandText = "select * from CaseDetail where Id=?"
        cmdGetCaseDetail.Parameters.Add(IdParameter("@Id", mBinglId))
        cmdGetCaseDetail.Connection = binglConn
        cmdGetCaseDetail.Transaction = binglTrans
        ' Ordinals 1 to 8 are read as ZhengSu, the three BingCheng fields, Details1, Details2,
        ' IsSerious and Level, in the order the INSERT statements list them, so the table's column
        ' order must match.
        Dim casedr As OleDb.OleDbDataReader = cmdGetCaseDetail.ExecuteReader
        Dim count As Int32 = -1
        Dim myZss As oblavik.zs()
        While casedr.Read
            count += 1
            ' The array grows by one slot per row. count starts at -1, so the first row lands at
            ' index 0; with no rows, myZss stays Nothing and so does patient.zss.
            ReDim Preserve myZss(count)
            myZss(count) = New oblavik.zs
            myZss(count).ZSName = casedr.GetString(1)
            ' Parses the text form of the value; a DBNull gives "" and Short.Parse throws.
            myZss(count).Year = Short.Parse(casedr(2).ToString)
            myZss(count).Month = Short.Parse(casedr(3).ToString)
            myZss(count).Day = Short.Parse(casedr(4).ToString)
            If Not casedr.IsDBNull(5) Then myZss(count).Desc1 = casedr.GetString(5)
            If Not casedr.IsDBNull(6) Then myZss(count).Desc2 = casedr.GetString(6)
            myZss(count).IsSerious = casedr.GetBoolean(7)
            myZss(count).Level = Short.Parse(casedr(8).ToString)
            myZss(count).BinglId = CInt(mBinglId)
        End While
        casedr.Close()
        patient.zss = myZss
        Return patient
    End Function
    ''' <summary>
    ''' Copies a patient fetched through cfsv.GetPatientById into a new huanze row with finished
    ''' status and Jiliang 1, and prepares the CaseDetail data that RowUpdated inserts. It returns
    ''' the new key.
    ''' </summary>
    Public Function ImportBingl(ByVal BinglId As Integer) As String
        Dim patient As oblavik.PatientInfo
        patient = cfsv.GetPatientById(BinglId)
        Dim dt As New DataTable
        Dim dr As DataRow
        Try
            binglAdp.Fill(dt)
            ' Always a new row, whatever Fill returned, so the adapter sends INSERT.
            dr = dt.NewRow
            dr("BinglID") = patient.BinglCode
            dr("name") = patient.FullName
            dr("xingb") = patient.Gender
            dr("wet") = patient.Wet
            dr("Birthday") = patient.Birthday
            dr("BornAddr") = patient.BornAddr
            dr("address") = patient.Address
            dr("Postcode") = patient.Postcode
            dr("telcode") = patient.Telephone
            dr("body_mainzs") = patient.body_mainzs
            dr("body_nextzs") = patient.body_nextzs
            dr("numyao") = patient.WeiShu
            dr("DrName") = patient.DrName
            dr("jzhendate") = patient.JZDate
            dr("bianz") = patient.Bianz
            dr("xyzhend") = patient.XYZD
            dr("xyzdname") = patient.XYZDName
            dr("jjz") = patient.jjz
            dr("GuoMin") = patient.filter
            dr("chufang") = patient.Recipe
            dr("Jiliang") = 1
            dr("Catalog") = BinglStatus.BinglFinished
            If formstyle = AppNames.westmedicine Then dr("Catalog") = BinglStatus.wBinglFinished
            mRoute = RouteFlag.SaveImportBingl
            dt.Rows.Add(dr)
            zss = patient.zss
            If zss Is Nothing Then
                ' Joins both fields; for example, "A" and "B,C" give "A,B,C". Trim then removes a
                ' comma left by an empty field, so "A," becomes "A".
                strCase = CStr(dr("body_mainzs") + "," + dr("body_nextzs"))
                strCase = strCase.Trim(",")
                ' When a comma remains, the first item becomes strSerious: "A,B,C" gives "A", and
                ' Substring past "A," leaves strCase "B,C". A single item, or empty text, becomes
                ' strSerious alone, with strhj, strsj and aryOthers left untouched.
                If strCase.IndexOf(",") > 0 Then
                    Find_Serious_InCase(strCase)
                    strCase = strCase.Substring(strSerious.Length + 1)
                    ' FillListQuery edits the strCase field, so matches in Otherwise.xml are
                    ' removed before the next lookup.
                    Find_Huanjie_InCase(strCase)
                    ' Runs after Find_Huanjie_InCase, so it only searches items not already moved
                    ' into strhj.
                    Find_TimeCharact_InCase(strCase)
                    aryOthers = strCase.Split(",")
                Else
                    strSerious = strCase
                End If
            End If
            ' Update raises RowUpdated, which inserts the CaseDetail rows inside the same
            ' transaction before the Commit below.
            binglAdp.Update(dt)
            binglTrans.Commit()
        Catch ex As Exception
            binglTrans.Rollback()
            Throw ex
        End Try
        Return Me.BinglId
    End Function
    ''' <summary>
    ''' Deletes the row and its CaseDetail rows in one transaction. Any failure, including a missing
    ''' row at Rows(0), rolls back and returns False without rethrowing.
    ''' </summary>
    Public Function DelBingl() As Boolean
        Dim dt As New DataTable
        Dim result As Boolean = True
        Try
            binglAdp.Fill(dt)
            dt.Rows(0).Delete()
            binglAdp.Update(dt)
            ' BinglId is still the constructor's ID here, because RowUpdated does nothing for
            ' deletes.
            DelCaseDetail(BinglId)
            binglTrans.Commit()
        Catch ex As Exception
            binglTrans.Rollback()
            result = False
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Runs in this instance's transaction and does not commit, so any caller other than DelBingl
    ''' must commit itself.
    ''' </summary>
    Public Sub DelCaseDetail(ByVal binglId As String)
        Dim strCaseDel As String = "DELETE * FROM(CaseDetail) WHERE CaseDetail.Id=?"
        Dim cmdCaseDel As New OleDb.OleDbCommand(strCaseDel, binglConn, binglTrans)
        cmdCaseDel.Parameters.Add(IdParameter("@Id", binglId))
        cmdCaseDel.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Returns "" both when no row exists, where the exception is caught, and when chufang is
    ''' DBNull, whose ToString gives "".
    ''' </summary>
    Public Function GetChufang() As String
        Dim mChufang As String
        Dim dt As New DataTable
        Try
            binglAdp.Fill(dt)
            mChufang = dt.Rows(0).Item("chufang").ToString
        Catch ex As Exception
            mChufang = ""
        End Try
        Return mChufang
    End Function
    ''' <summary>
    ''' Same pattern as GetChufang: the stored status number as text, or "".
    ''' </summary>
    Public Function GetStatus() As String
        Dim mStatus As String
        Dim dt As New DataTable
        Try
            binglAdp.Fill(dt)
            mStatus = dt.Rows(0).Item("catalog").ToString
        Catch ex As Exception
            mStatus = ""
        End Try
        Return mStatus
    End Function
    ''' <summary>
    ''' Adds a copy of the record with the new chufang, the current time as visit date and modified
    ''' status; the old row is left unchanged. RowUpdated copies the old ID's CaseDetail rows to the
    ''' new row and switches mBinglId to the new key, which is returned. Finally closes the shared
    ''' connection, so this instance runs no further commands.
    ''' </summary>
    Public Function ModifyChufang(ByVal chufang As String) As String
        Dim dt As New DataTable
        Try
            binglAdp.Fill(dt)
            Dim dr As DataRow
            Dim drNew As DataRow
            dr = dt.Rows(0)
            drNew = dt.NewRow
            drNew("BinglID") = dr("BinglID")
            drNew("name") = dr("name")
            drNew("xingb") = dr("xingb")
            drNew("wet") = dr("wet")
            drNew("Birthday") = dr("Birthday")
            drNew("BornAddr") = dr("BornAddr")
            drNew("address") = dr("address")
            drNew("Postcode") = dr("Postcode")
            drNew("telcode") = dr("telcode")
            drNew("body_mainzs") = dr("body_mainzs")
            drNew("body_nextzs") = dr("body_nextzs")
            drNew("numyao") = dr("numyao")
            drNew("DrName") = dr("DrName")
            drNew("jzhendate") = Now
            drNew("bianz") = dr("bianz")
            drNew("xyzhend") = dr("xyzhend")
            drNew("xyzdname") = dr("xyzdname")
            drNew("jjz") = dr("jjz")
            drNew("GuoMin") = dr("GuoMin")
            drNew("chufang") = chufang
            drNew("Jiliang") = dr("Jiliang")
            drNew("Price") = dr("Price")
            drNew("Catalog") = BinglStatus.BinglModified
            If formstyle = AppNames.westmedicine Then drNew("Catalog") = BinglStatus.wBinglModified
            dt.Rows.Add(drNew)
            mRoute = RouteFlag.SaveModifiedChufang
            binglAdp.Update(dt)
            binglTrans.Commit()
        Catch ex As Exception
            binglTrans.Rollback()
            Throw ex
        Finally
            binglConn.Close()
        End Try
        Return BinglId
    End Function
    ''' <summary>
    ''' Works like ModifyChufang, but bianz, xyzhend, xyzdname and chufang are left unset, so the
    ''' new row carries DBNull for them. The status is unfinished and the connection stays open.
    ''' </summary>
    Public Function CopyBingl() As String
        Dim dt As New DataTable
        Try
            binglAdp.Fill(dt)
            Dim dr As DataRow
            Dim drNew As DataRow
            dr = dt.Rows(0)
            drNew = dt.NewRow
            drNew("BinglID") = dr("BinglID")
            drNew("name") = dr("name")
            drNew("xingb") = dr("xingb")
            drNew("wet") = dr("wet")
            drNew("Birthday") = dr("Birthday")
            drNew("BornAddr") = dr("BornAddr")
            drNew("address") = dr("address")
            drNew("Postcode") = dr("Postcode")
            drNew("telcode") = dr("telcode")
            drNew("body_mainzs") = dr("body_mainzs")
            drNew("body_nextzs") = dr("body_nextzs")
            drNew("numyao") = dr("numyao")
            drNew("DrName") = dr("DrName")
            drNew("jzhendate") = Now
            drNew("jjz") = dr("jjz")
            drNew("GuoMin") = dr("GuoMin")
            drNew("Jiliang") = dr("Jiliang")
            drNew("Price") = dr("Price")
            drNew("Catalog") = BinglStatus.BinglUnfinished
            If formstyle = AppNames.westmedicine Then drNew("Catalog") = BinglStatus.wBinglUnfinished
            dt.Rows.Add(drNew)
            mRoute = RouteFlag.SaveCopiedBingl
            binglAdp.Update(dt)
            binglTrans.Commit()
        Catch ex As Exception
            binglTrans.Rollback()
            Throw ex
        End Try
        Return BinglId
    End Function

    ''' <summary>
    ''' Runs once per row sent by Update, inside the same transaction. Exceptions bubble up into
    ''' Update, and its caller rolls back.
    ''' </summary>
    Private Sub binglAdp_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles binglAdp.RowUpdated
        Try
            Dim strSQLNew, sqlQuery As String
            Dim casenew As oblavik.zs
            Dim DrsSQL, KrsSQL As String
            ' Only rows the database accepted are handled, and the statement check skips deletes.
            If e.Status = UpdateStatus.Continue Then
                If e.StatementType = StatementType.Insert Or e.StatementType = StatementType.Update Then
                    Dim RowId As String
                    ' Writes the key read from @@IDENTITY into the row. AcceptChanges keeps that
                    ' assignment from counting as a pending change.
                    e.Row.Item("ID") = Integer.Parse(cmdGetIdentity.ExecuteScalar.ToString)
                    e.Row.AcceptChanges()
                    ' RowId is set only for inserts; the branches below depend on it.
                    If e.StatementType = StatementType.Insert Then
                        RowId = CStr(e.Row.Item("ID"))
                    End If
                    If mRoute = RouteFlag.SaveBaseInfo Then
                        ' Adopts the new key only when the instance started without an ID, so
                        ' saving an existing record keeps its ID.
                        If mBinglId = "-1" Then
                            mBinglId = RowId
                        End If
                    End If
                    If mRoute = RouteFlag.SaveCopiedBingl Or mRoute = RouteFlag.SaveModifiedChufang Then
                        ' INSERT...SELECT duplicates every CaseDetail row of the old ID, bound
                        ' through ?, with Id set to RowId. For example, with old ID 12 and new key
                        ' 57, the rows of 12 are copied as rows of 57.
                        strSQLNew = "INSERT INTO CaseDetail ( ZhengSu, BingCheng_year, BingCheng_months, BingCheng_days, Details1, Details2, " & _
                                   "IsSerious, [Level], Id ) " & _
                                              "SELECT CaseDetail.ZhengSu, CaseDetail.BingCheng_year, CaseDetail.BingCheng_months, CaseDetail.BingCheng_days, " & _
                                              "CaseDetail.Details1, CaseDetail.Details2, CaseDetail.IsSerious, CaseDetail.Level, " & RowId & " AS Id " & _
                                              "FROM(CaseDetail) WHERE (((CaseDetail.Id)=?))"
                        cmdCaseInset.CommandText = strSQLNew
                        cmdCaseInset.Parameters.Clear()
                        cmdCaseInset.Parameters.Add(IdParameter("@Id", mBinglId))
                        cmdCaseInset.ExecuteNonQuery()
                        ' Must follow the copy, because the parameter above reads the old ID from
                        ' mBinglId.
                        mBinglId = RowId
                    End If
                    If mRoute = RouteFlag.SaveImportBingl Then
                        If Not zss Is Nothing Then
                            ' One row per zs entry. The three strings go in as ? parameters in the
                            ' order ZhengSu, details1, details2, while the numbers and the CStr
                            ' form of IsSerious ("True" or "False") are written into the SQL text.
                            For Each casenew In zss
                                strSQLNew = "INSERT INTO CaseDetail (ZhengSu, BingCheng_Year, BingCheng_months, BingCheng_days, " & _
                                                   "details1, details2, IsSerious, [Level], Id)" & _
                                                   "VALUES(?," & _
                                                   casenew.Year.ToString & "," & casenew.Month.ToString & "," & casenew.Day.ToString & _
                                                   ",?,?," & _
                                                   CStr(casenew.IsSerious) & "," & casenew.Level.ToString & "," & RowId.ToString & ")"
                                cmdCaseInset.CommandText = strSQLNew
                                cmdCaseInset.Parameters.Clear()
                                ' If(x, "") turns Nothing into an empty string, since a parameter
                                ' value of Nothing would leave the placeholder without a value.
                                cmdCaseInset.Parameters.AddWithValue("@ZhengSu", If(casenew.ZSName, ""))
                                cmdCaseInset.Parameters.AddWithValue("@details1", If(casenew.Desc1, ""))
                                cmdCaseInset.Parameters.AddWithValue("@details2", If(casenew.Desc2, ""))
                                cmdCaseInset.ExecuteNonQuery()
                            Next
                        Else
                            ' Parsed path: one row for strSerious with IsSerious true, Details1
                            ' from strsj (Time.xml items) and Details2 from strhj (Otherwise.xml
                            ' items). Continuing the example, if "B" is in Otherwise.xml, the row
                            ' is "A" with Details2 "B", and "C" becomes a plain row.
                            If Not strCase Is Nothing Then
                                strSQLNew = "INSERT INTO CaseDetail ( ZhengSu, Details1, Details2, IsSerious, Id )" & _
                                            "VALUES(?,?,?,true," & RowId & ")"
                                cmdCaseInset.CommandText = strSQLNew
                                cmdCaseInset.Parameters.Clear()
                                cmdCaseInset.Parameters.AddWithValue("@ZhengSu", If(strSerious, ""))
                                cmdCaseInset.Parameters.AddWithValue("@Details1", If(strsj, ""))
                                cmdCaseInset.Parameters.AddWithValue("@Details2", If(strhj, ""))
                                cmdCaseInset.ExecuteNonQuery()
                                If Not aryOthers Is Nothing Then
                                    With aryOthers
                                        For i As Integer = 0 To .Length - 1
                                            ' Skips empty items left by consecutive commas.
                                            If .GetValue(i) <> "" Then
                                                strSQLNew = "INSERT INTO CaseDetail ( ZhengSu, Id )" & _
                                                            "VALUES(?," & RowId & ")"
                                                cmdCaseInset.CommandText = strSQLNew
                                                cmdCaseInset.Parameters.Clear()
                                                cmdCaseInset.Parameters.AddWithValue("@ZhengSu", .GetValue(i))
                                                cmdCaseInset.ExecuteNonQuery()
                                            End If
                                        Next
                                    End With
                                End If
                                cmdCaseInset.Parameters.Clear()
                                ' Sets Level for this record's rows in three passes: serious rows
                                ' get 0, rows whose ZhengSu is in EmergencyItem get 1, and rows in
                                ' KeyItem get 2. Each pass overwrites the one before, so a row
                                ' listed in both tables ends at 2.
                                sqlQuery = "UPDATE CaseDetail SET CaseDetail.[Level] = 0 WHERE " + _
                                           "(((CaseDetail.IsSerious)=True) AND ((CaseDetail.Id)=" + RowId + "))"
                                cmdCaseInset.CommandText = sqlQuery
                                cmdCaseInset.ExecuteNonQuery()
                                DrsSQL = "UPDATE EmergencyItem INNER JOIN CaseDetail " + _
                                        "ON EmergencyItem.CaseItem = CaseDetail.ZhengSu " + _
                                        "SET CaseDetail.[Level] = 1 WHERE ((CaseDetail.Id)=" + RowId + ")"
                                cmdCaseInset.CommandText = DrsSQL
                                cmdCaseInset.ExecuteNonQuery()
                                KrsSQL = "UPDATE CaseDetail INNER JOIN " + _
                                        "KeyItem ON CaseDetail.ZhengSu = KeyItem.CaseItem " + _
                                         "SET CaseDetail.[Level] = 2 " + _
                                         "WHERE (((CaseDetail.Id)=" + RowId + "))"
                                cmdCaseInset.CommandText = KrsSQL
                                cmdCaseInset.ExecuteNonQuery()
                            End If
                        End If
                        ' Adopts the new key so ImportBingl returns it.
                        mBinglId = RowId
                    End If
                End If
            End If
        Catch ex As Exception
            ' The caller of Update rolls the transaction back.
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Looks up each item of zs in Otherwise.xml under AppResPath. Matches are appended to strhj
    ''' and removed from strCase, then the leading comma is trimmed off.
    ''' </summary>
    Private Sub Find_Huanjie_InCase(ByVal zs As String)
        Dim xml As New Xml.XmlDocument
        xml.Load(AppResPath + "\Otherwise.xml")
        ' Uses the document's second top-level node as the search root.
        Dim xns As Xml.XmlNode = xml.ChildNodes(1)
        FillListQuery(xns, zs.Split(","), 1)
        strhj = strhj.Trim(",")
    End Sub
    ''' <summary>
    ''' Same as Find_Huanjie_InCase, using Time.xml and collecting into strsj.
    ''' </summary>
    Private Sub Find_TimeCharact_InCase(ByVal zs As String)
        Dim xml As New Xml.XmlDocument
        xml.Load(AppResPath + "\Time.xml")
        Dim xns As Xml.XmlNode = xml.ChildNodes(1)
        FillListQuery(xns, zs.Split(","), 2)
        strsj = strsj.Trim(",")
    End Sub
    ''' <summary>
    ''' For each item, looks for a MenuItem with exactly that Name anywhere below xns; tag 1 appends
    ''' to strhj, any other tag to strsj. Removal wraps the list in commas so only whole items
    ''' match: for strCase "B,C" and item "B", ",B,C," becomes ",C," and then "C", while an item
    ''' "BB" is left alone.
    ''' </summary>
    Private Sub FillListQuery(ByVal xns As Xml.XmlNode, ByVal aryzs() As String, ByVal tag As Int16)
        Dim node As Xml.XmlNode
        Dim mstring As String
        For Each mstring In aryzs
            node = xns.SelectSingleNode("descendant::MenuItem[@Name='" & mstring & "']")
            If Not node Is Nothing Then
                If tag = 1 Then
                    strhj += "," & mstring
                Else
                    strsj += "," & mstring
                End If
                strCase = ("," & strCase & ",").Replace("," & mstring & ",", ",").Trim(",")
            End If
        Next
    End Sub
    ''' <summary>
    ''' Takes the text before the first comma. The caller only calls it when a comma exists, since
    ''' IndexOf returning -1 would make Substring throw.
    ''' </summary>
    Private Sub Find_Serious_InCase(ByVal zs As String)
        strSerious = zs.Substring(0, zs.IndexOf(","))

    End Sub
    ''' <summary>
    ''' Typed Integer, but holds the string; the provider converts it when the command runs. The
    ''' value is fixed now and does not follow later changes to the argument's source.
    ''' </summary>
    Private Function IdParameter(ByVal name As String, ByVal id As String) As OleDb.OleDbParameter
        Dim p As New OleDb.OleDbParameter(name, OleDb.OleDbType.Integer)
        p.Value = id
        Return p
    End Function

End Class
