Imports System.IO
Imports System.Xml
Imports GartaTia.oblavik
Imports System.Data.OleDb
Imports System.Text
Imports System.Security.Cryptography
Imports System.Net

''' <summary>
''' Holds the program's shared state in module fields and starts it up. Main opens the bingl.db
''' connection cn and reads the FormStyleName setting, which chooses both the resource folder
''' AppResPath and the main form. For the western style, Main first loads the MenuItem and Medicine
''' tables. The query helpers reuse cn, closing and reopening it before each run. ConfigMgr must be
''' used in this order: OpenConfig, then GetKey or SetKey, then CloseConfig. Cipher and Decipher
''' both seed Rnd from NumericPassword, so text comes back only through the same password.
''' </summary>
Module ModGena
#Region "AppState"
    ''' <summary>
    ''' Set by Main from the FormStyleName setting; standard and chinesemedicine both open frmMainC,
    ''' so only this value tells them apart.
    ''' </summary>
    Public formstyle As AppNames
#End Region

#Region "AppNames"
    Public Enum AppNames
        standard
        westmedicine
        chinesemedicine
    End Enum
#End Region

#Region "CaseItemDetailType"
    Public Enum CaseItemDetailType As Byte
        time = 0
        otherwise = 1
    End Enum
#End Region

#Region "BinglStatus"
    Public Enum BinglStatus As Integer
        BinglFinished = 0 '中医病历-完成
        BinglModified = 1 '中医病历-已更改
        BinglUnfinished = 2 '中医病历-未完成
        wBinglFinished = 3 '西医病历-完成
        wBinglModified = 4 '西医病历-已更改
        wBinglUnfinished = 5 '西医病历-未完成
    End Enum
#End Region

#Region "ResourcePath"
    Public AppResPath As String  '病历文件放置的路径
    Public mAreaFile As String
#End Region

#Region "WebService"
    ''' <summary>
    ''' Main creates this once, with a 1800000 ms (30 minute) timeout and its own CookieContainer,
    ''' so cookies the service returns are sent again on later calls.
    ''' </summary>
    Public cfsv As ChufangService = Nothing
#End Region

#Region "Main Form"
    Public fmMain As Object
#End Region

    Public CurVersion As String
    Public curUserID As String

#Region "DataBase"
    Public cn As OleDbConnection
    Public cnxy As OleDbConnection
#End Region

#Region "DataSet"
    ''' <summary>
    ''' Main fills these only for westmedicine. dsSource holds one table named MenuItem, while
    ''' dsMedicine is filled directly, so its rows land in the table the adapter names Table.
    ''' </summary>
    Public dsSource As DataSet
    Public dsMedicine As DataSet
#End Region

    Public starttime As DateTime


    Public Sub Main()
        Try
            ' The shared connection is opened before anything else; if this throws, the exception
            ' reaches the caller of Main.
            cn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\bingl.db; Jet OLEDB:Database Password=DB_PASSWORD")
            cn.Open()

            ' One setting drives two things: westmedicine gives AppResPath
            ' StartupPath\westmedicine and mAreaFile StartupPath\westmedicine\Area.xml, and it
            ' also selects frmMainW below.
            Dim ainfo As String = System.Configuration.ConfigurationSettings.AppSettings.Get("FormStyleName")

            AppResPath = Application.StartupPath & "\" & ainfo

            mAreaFile = (AppResPath & "\Area.xml")


            If cfsv Is Nothing Then
                cfsv = New ChufangService
                cfsv.Timeout = 1800000
                cfsv.CookieContainer = New CookieContainer
            End If

            Select Case ainfo
                Case "standard"
                    formstyle = AppNames.standard
                    fmMain = New frmMainC
                    fmMain.ShowDialog()
                Case "westmedicine"
                    dsSource = New DataSet
                    Dim mc As New DataTable("MenuItem")
                    dsSource.Tables.Add(mc)

                    ' This local cn shadows the module field. It reaches AreaQ.db in the resource
                    ' folder and is closed after both tables load, while the module connection
                    ' stays open.
                    Dim cn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & AppResPath & "\AreaQ.db; Jet OLEDB:Database Password=AREA_DB_PASSWORD")
                    cn.Open()
                    Dim strsql As String = "select * from MenuItem"
                    Dim cmd As OleDbCommand = New OleDbCommand(strsql)
                    cmd.Connection = cn
                    Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
                    da.Fill(mc)

                    dsMedicine = New DataSet
                    cmd.CommandText = "select * from Medicine"
                    da = New OleDbDataAdapter(cmd)
                    da.Fill(dsMedicine)
                    cn.Close()

                    formstyle = AppNames.westmedicine
                    fmMain = New frmMainW
                    fmMain.ShowDialog()
                Case "chinesemedicine"
                    formstyle = AppNames.chinesemedicine

                    fmMain = New frmMainC
                    fmMain.ShowDialog()
                ' Any other setting value shows a message, and Main returns without opening a main
                ' form.
                Case Else
                    CFMsgBox("配置文件错误")
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#Region "ShortCutForWest"
    ''' <summary>
    ''' Puts a desktop shortcut to GartaTiaW.exe through the Windows Script Host COM library, using
    ''' icon 0 of the executable; it returns early when a file with that name already exists.
    ''' </summary>
    Private Sub ShortCutForWest()
        Dim appFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Dim DestPath As String = appFolder & "\" & "慈方名医西医版.lnk"

        If File.Exists(DestPath) Then
            Exit Sub
        End If

        Dim shell As New IWshRuntimeLibrary.IWshShell_ClassClass

        Dim shortcut As IWshRuntimeLibrary.IWshShortcut_Class

        shortcut = DirectCast(shell.CreateShortcut(DestPath), IWshRuntimeLibrary.IWshShortcut_Class)

        shortcut.TargetPath = Application.StartupPath & "\GartaTiaW.exe"

        shortcut.IconLocation = shortcut.TargetPath & ",0" 'app卡片文件名

        shortcut.Save()
    End Sub
#End Region

#Region "CheckDbForWest"
    Private Sub CheckDbForWest()
        ' Resume Next makes every step below independent: a failing ALTER, such as adding a column
        ' that already exists, or a failed copy is skipped and the next step still runs.
        On Error Resume Next

        ' Runs only when StartupPath\standard\price.xml is absent. It adds jjz and GuoMin to
        ' huanze, makes chufang a memo column, then copies the resource files into AppResPath.
        If Not File.Exists(Application.StartupPath & "\standard\price.xml") Then
            If cn.State = ConnectionState.Closed Then cn.Open()
            Dim cmd As OleDbCommand = New OleDbCommand
            cmd.Connection = cn
            Dim sqlstr As String

            sqlstr = "ALTER TABLE huanze ADD COLUMN jjz text(255);"
            cmd.CommandText = sqlstr
            cmd.ExecuteNonQuery()

            sqlstr = "ALTER TABLE huanze ADD COLUMN GuoMin memo;"
            cmd.CommandText = sqlstr
            cmd.ExecuteNonQuery()

            sqlstr = "ALTER TABLE huanze ALTER COLUMN chufang memo;"
            cmd.CommandText = sqlstr
            cmd.ExecuteNonQuery()

            FileCopy(Application.StartupPath & "\price.xml", AppResPath & "\price.xml")
            FileCopy(Application.StartupPath & "\Bingl.rpt", AppResPath & "\Bingl.rpt")
            FileCopy(Application.StartupPath & "\Template.html", AppResPath & "\Template.html")
            FileCopy(Application.StartupPath & "\Part.xml", AppResPath & "\Part.xml")
            FileCopy(Application.StartupPath & "\Otherwise.xml", AppResPath & "\Otherwise.xml")
            FileCopy(Application.StartupPath & "\Area.xml", AppResPath & "\Area.xml")
            FileCopy(Application.StartupPath & "\AreaQ.xml", AppResPath & "\AreaQ.xml")
            FileCopy(Application.StartupPath & "\Time.xml", AppResPath & "\Time.xml")

        End If
    End Sub
#End Region

#Region "permit copy main data "
    Private Declare Sub CopyMem Lib "kernel32" Alias "RtlMoveMemory" (ByVal Destination As Object, ByVal Source As Object, ByVal Length As Long)

    ''' <summary>
    ''' Edits appSettings entries of the executable's .config file as plain XML; values set with
    ''' SetKey reach disk only when CloseConfig saves the whole document.
    ''' </summary>
    Public Class ConfigMgr
        Private doc As XmlDocument

        Public Sub OpenConfig()
            doc = New XmlDocument
            doc.Load(Application.ExecutablePath & ".config")
        End Sub

        Public Function SetKey(ByVal Key As String, ByVal Value As String)
            ' A key with no matching add element leaves node as Nothing, so both SetKey and GetKey
            ' then throw on the attribute access.
            Dim node As XmlNode = doc.SelectSingleNode("/configuration/appSettings/add[@key='" & Key & "']")
            node.Attributes("value").Value = Value
        End Function

        Public Function GetKey(ByVal Key As String) As String
            Dim node As XmlNode = doc.SelectSingleNode("/configuration/appSettings/add[@key='" & Key & "']")
            Return node.Attributes("value").Value
        End Function

        Public Sub CloseConfig()
            doc.Save(Application.ExecutablePath & ".config")
        End Sub

    End Class
#End Region

    ''' <summary>
    ''' Builds four lines from the Price, Address, Telephone and Person settings; CloseConfig writes
    ''' the file back even though nothing changed.
    ''' </summary>
    Public Function GetContactInfo() As String
        Dim mcfg As ConfigMgr = New ConfigMgr
        mcfg.OpenConfig()
        Dim str As String = ""
        str = "咨询费：" & mcfg.GetKey("Price") & " 元" & vbCrLf
        str = str & "地址：" & mcfg.GetKey("Address") & vbCrLf
        str = str & "电话：" & mcfg.GetKey("Telephone") & vbCrLf
        str = str & "联系人：" & mcfg.GetKey("Person")
        mcfg.CloseConfig()
        Return str
    End Function

    ''' <summary>
    ''' Numbers the CaseDetail rows of a record in IsSerious, Level, CaseID order and joins them
    ''' with no separator. A row with complaint X, 0 years, 2 months, 3 days, Details2 B and
    ''' Details1 ,A, becomes (1)X，病程2月3日，B，A；
    ''' </summary>
    Public Function GetBinglSummary(ByVal bingl As String) As String
        If cn.State = ConnectionState.Open Then cn.Close()
        cn.Open()

        Dim sqlstr As String = "SELECT CaseDetail.ZhengSu, CaseDetail.BingCheng_year, CaseDetail.BingCheng_months, CaseDetail.BingCheng_days, CaseDetail.Details1, " & _
               "CaseDetail.Details2 FROM(CaseDetail) WHERE(((CaseDetail.Id) = ?))" & " ORDER BY CaseDetail.IsSerious, CaseDetail.Level, CaseDetail.CaseID"

        Dim cmd As New OleDbCommand(sqlstr, cn)
        ' CDec turns the id into a decimal parameter, so a non-numeric bingl throws here.
        cmd.Parameters.Add(New OleDbParameter("?", CDec(bingl)))

        Dim rd As OleDbDataReader = cmd.ExecuteReader()

        Dim val As String = ""

        Dim syear, smonth, sdate As Int16

        Dim petty, details1, details2 As String

        Dim ordid As Int16 = 1

        While rd.Read()
            petty = ""
            val = val & "(" & ordid.ToString() & ")" & rd.GetString(0)
            syear = rd.GetInt16(1)
            smonth = rd.GetInt16(2)
            sdate = rd.GetInt16(3)

            ' The course text appears only when a count is positive, and zero parts are left out,
            ' so 1 year, 0 months, 5 days gives 病程1年5日.
            If syear > 0 Or smonth > 0 Or sdate > 0 Then
                petty = petty & "，病程"
                If syear > 0 Then
                    petty = petty & syear.ToString() & "年"
                End If
                If smonth > 0 Then
                    petty = petty & smonth.ToString() & "月"
                End If
                If sdate > 0 Then
                    petty = petty & sdate.ToString() & "日"
                End If
            End If

            details1 = ""
            details2 = ""
            If Not rd.IsDBNull(4) Then
                details1 = rd.GetString(4).Trim(",")
            End If
            If Not rd.IsDBNull(5) Then
                details2 = rd.GetString(5).Trim(",")
            End If

            If details2 <> "" Then
                petty = petty & "，" & details2
            End If

            If details1 <> "" Then
                petty = petty & "，" & details1
            End If

            petty = petty & "；"

            val = val & petty
            ordid = ordid + 1
        End While

        ' Closing the connection also ends the still-open reader, which must go before the
        ' connection can run the fallback command.
        If cn.State = ConnectionState.Open Then cn.Close()
        cn.Open()

        ' Runs only when no CaseDetail rows exist: it joins huanze's two complaint fields with a
        ' comma. GetString throws on a null field, and when several rows match, the last one wins.
        If val = "" Then
            sqlstr = "SELECT huanze.body_mainzs, huanze.body_nextzs FROM(huanze) WHERE(((huanze.Id) = ?))"
            Dim rcmd As New OleDbCommand(sqlstr, cn)
            rcmd.Parameters.Add(New OleDbParameter("?", CDec(bingl)))
            Dim rdr As OleDbDataReader = rcmd.ExecuteReader()
            While rdr.Read()
                val = rdr.GetString(0) & "," & rdr.GetString(1)
            End While
            cn.Close()
        End If

        Return val
    End Function

    ''' <summary>
    ''' Returns the chufang text of one huanze row, or an empty string when no row matches or the
    ''' column is null; cn is left open.
    ''' </summary>
    Public Function GetChufangById(ByVal val As String) As String
        If cn.State = ConnectionState.Open Then cn.Close()
        cn.Open()

        Dim mycmd As OleDbCommand = New OleDbCommand
        mycmd.CommandText = "SELECT chufang FROM huanze where id = ?"
        mycmd.Parameters.Add(New OleDbParameter("?", CDec(val)))
        mycmd.Connection = cn
        Dim ret As Object = mycmd.ExecuteScalar()
        If ret IsNot Nothing AndAlso ret IsNot DBNull.Value Then
            Return ret.ToString()
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Escapes XML special characters in each CRLF-separated line and wraps it in BR opening and
    ''' closing tags, so two input lines give two BR elements; an empty string still yields one
    ''' empty BR element.
    ''' </summary>
    Public Function formatfastr(ByVal strval As String) As String
        Dim i As Int16
        Dim retstr As String
        Dim arr As Array = Split(strval, vbCrLf)
        For i = 0 To arr.Length - 1
            retstr = retstr & "<BR>" & System.Security.SecurityElement.Escape(arr(i)) & "</BR>"
        Next
        Return retstr
    End Function

    Public Function CFMsgBox(ByVal strmsg As String, Optional ByVal BtnStyle As MessageBoxButtons = MessageBoxButtons.OK) As Boolean
        Dim fm As frmMsg = New frmMsg(strmsg, BtnStyle)
        fm.ShowDialog()
        Return fm.ReturnVal
    End Function

    ''' <summary>
    ''' Reports the error left by a failed fetch of the update information, then clears it: error 5
    ''' as a lost network connection, any other with its own description.
    ''' </summary>
    Public Sub ReportUpdateInfoError()
        If Err.Number = 5 Then
            CFMsgBox("由于网络连接失败，某些功能将不能使用。", MessageBoxButtons.OK)
        Else
            CFMsgBox(Err.Description, MessageBoxButtons.OK)
        End If
        Err.Clear()
    End Sub

#Region "HashCode Helper"
    ''' <summary>
    ''' Hashes the UTF-8 bytes with MD5, then decodes the 16 digest bytes as UTF-8 text and trims
    ''' the result. The output is not hex, so it is only comparable with other output of this
    ''' function.
    ''' </summary>
    Public Function GetHashString(ByVal strsou As String) As String
        Dim ustr As Encoding = New UTF8Encoding
        Dim mobj As HashAlgorithm = New MD5CryptoServiceProvider
        Dim bcodes() As Byte = mobj.ComputeHash(ustr.GetBytes(strsou))
        Dim rtn As String = ustr.GetString(bcodes)
        Return Trim(rtn)
    End Function
#End Region

    Public Function Cipher(ByVal from_text As String, ByVal strpsw As String) As String
        Dim retext() As Char = from_text.ToCharArray
        Dim i As Int16
        Dim cipherText As String
        Dim durExc As Long
        Dim chartxt As String
        Dim ltxt As Integer
        Dim a As Integer
        Dim j As Short

        ' Each character becomes its decimal code, joined by D, so AB becomes 65D66; only digits
        ' and D reach the loop below, and all of them lie within 36 to 127.
        For i = LBound(retext) To UBound(retext)
            If chartxt = "" Then
                chartxt = Asc(retext(i))
            Else
                chartxt = chartxt & "D" & Asc(retext(i))
            End If
        Next

        durExc = NumericPassword(strpsw)

        ' Rnd(-1) followed by Randomize with the password number restarts Rnd on a sequence fixed
        ' by the password; Decipher replays that sequence to undo each shift.
        Rnd(-1)
        Randomize(durExc)

        ltxt = Len(chartxt)
        For j = 1 To ltxt
            a = Asc(Mid(chartxt, j, 1)) '取出第i个字符
            ' Each code is shifted within the 92 values 36 to 127 by Int(93 * Rnd), modulo 92. For
            ' example, digit 6 (code 54) becomes 18; with an offset of 80, 98 Mod 92 = 6, so the
            ' output is Chr(42).
            If a >= 36 And a <= 127 Then
                a = a - 36
                durExc = Int(93 * Rnd)
                a = (a + durExc) Mod 92
                a = a + 36
                cipherText = cipherText & Chr(a)
            End If
        Next

        Return cipherText
    End Function

    Public Function Decipher(ByVal from_text As String, ByVal strpsw As String) As String
        Dim decipherText As String
        Dim a As Integer
        Dim j As Integer
        Dim durExc As Long
        Dim ltxt As Long
        Dim chartxt As String
        Dim arrtxt() As String

        If from_text Is Nothing Then
            Decipher = ""
            Exit Function
        End If

        durExc = NumericPassword(strpsw) '将password转化为数字

        Rnd(-1)
        Randomize(durExc)

        ltxt = Len(from_text)
        For j = 1 To ltxt
            a = Asc(Mid(from_text, j, 1)) '将从in文件读入的密文的第j个字符赋予a
            ' Codes outside 36 to 127 are skipped without drawing from Rnd, as in Cipher, so both
            ' sides consume the same random sequence.
            If a >= 36 And a <= 127 Then
                a = a - 36
                durExc = Int(93 * Rnd)
                a = (a - durExc) Mod 92
                ' Mod keeps the sign of the left side, so 6 - 80 leaves -74; adding 92 restores
                ' 18, which becomes 54, the digit 6.
                If a < 0 Then
                    a = a + 92
                End If
                a = a + 36
                chartxt = chartxt & Chr(a)
            End If
        Next


        arrtxt = Split(chartxt, "D", -1, CompareMethod.Binary)

        Dim v As Int32
        For v = LBound(arrtxt) To UBound(arrtxt)
            If decipherText = "" Then
                decipherText = Chr(arrtxt(v))
            Else
                decipherText = decipherText & Chr(arrtxt(v))
            End If
        Next

        Return decipherText
    End Function

    '将password数字化
    Private Function NumericPassword(ByVal strpsw As String) As Long
        Dim int1, i As Integer
        Dim a As Long
        Dim int2, int3 As Long
        For i = 1 To Len(strpsw) '将password中的每个字符的ASCII码算出来
            int1 = Asc(Mid(strpsw, i, 1))
            ' Each character code is XORed in twice, scaled by 2 raised to two exponents. One
            ' exponent advances by 7 modulo 19 and the other by 13 modulo 23, so a repeated
            ' character lands on different bits.
            a = a Xor (int1 * 2 ^ int2) Xor (int1 * 2 ^ int3)
            int2 = (int2 + 7) Mod 19
            int3 = (int3 + 13) Mod 23
        Next i
        NumericPassword = a
    End Function

    Public Function GenerateBinglSER() As String
        Try
            Dim rnda As Random = New Random
            ' Next(1, 8) gives a start of 1 to 7, so the eight bytes read from the 16-byte GUID
            ' always fit. The time in yyyyMMddhhmmss form (12-hour) is then added, and a negative
            ' sum is made positive. Zeros are then appended up to 18 characters.
            Dim rndPos As Integer = rnda.Next(1, 8)
            Dim mapu As Guid = Guid.NewGuid
            Dim bytes As Byte() = mapu.ToByteArray()

            Dim randix As Int64 = BitConverter.ToInt64(bytes, rndPos)

            randix = randix + (Int64.Parse(DateTime.Now.ToString("yyyyMMddhhmmss")))
            If randix < 0 Then
                randix = randix * -1
            End If
            Return randix.ToString().PadRight(18, "0")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "数据验证"
    ''' <summary>
    ''' Only TypeCode.Single is checked, returning True when Single.Parse succeeds; a parse failure
    ''' or any other type code yields False.
    ''' </summary>
    Public Function InputValidate(ByVal value As String, ByVal datatype As TypeCode) As Boolean
        Try
            Select Case datatype
                Case TypeCode.Single
                    Dim val As Single = Single.Parse(value)
                    Return True
            End Select
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "入口压栈"
    Public Function setpos(ByVal pos As Integer)
        Dim last As Object
        Return last
    End Function
#End Region

    ''' <summary>
    ''' Rewrites strval in place: full-width commas become commas and blank pieces are dropped, so
    ''' a，, b becomes a, b and the function returns True. Nothing returns False; all-blank input
    ''' returns False and leaves strval empty.
    ''' </summary>
    Public Function IsValid(ByRef strval As String) As Boolean
        On Error GoTo chkerr
        Dim retstr As String = ""
        If strval Is Nothing Then
            Return False
        End If
        strval = Replace(strval, "，", ",")
        Dim arr As Array = Split(strval, ",")
        Dim index As Int16
        For index = LBound(arr) To UBound(arr)
            If Trim(arr(index)) <> "" Then
                If retstr = "" Then
                    retstr = arr(index)
                Else
                    retstr = retstr & "," & arr(index)
                End If
            End If
        Next
        strval = retstr
        If retstr = "" Then
            Return False
        Else
            Return True
        End If
chkerr:
        If Err.Number <> 0 Then
            Return False
        End If
    End Function

    ''' <summary>
    ''' Splits on semicolons and keeps only pieces containing a comma. Only the first comma splits a
    ''' pair, so x,1;y;z,2,3 yields x with 1 and z with 2,3.
    ''' </summary>
    Public Function ConvertToKeyPairs(ByVal val As String) As ArrayList
        Dim arr As New ArrayList
        Dim astr() As String = val.Split(";")
        For Each attr As String In astr
            If attr <> "" Then
                Dim tmk As keypair = ConvertToKeyPair(attr)
                If tmk IsNot Nothing Then
                    arr.Add(tmk)
                End If
            End If
        Next
        Return arr
    End Function

    Public Function ConvertToKeyPair(ByVal val As String) As keypair
        Dim keypr As keypair = New keypair
        Dim pos As Int16 = val.IndexOf(",")
        If pos > -1 Then
            keypr.key = val.Substring(0, pos)
            keypr.value = val.Substring(pos + 1)
        Else
            keypr = Nothing
        End If
        Return keypr
    End Function
End Module
