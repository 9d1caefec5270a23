' Stand-in for the prescription service (ChufangService): the operations the client calls, each
' named as its request element. Answers are worked out from the request and the tab-separated
' tables in the data folder (accounts, charges, fees, herbs, drugs, diseases, accompany); kept
' cases go to cases.xml and uploaded drug ranges to ranges/<user>.xml in the same folder.
Imports System.Xml.Serialization
Imports GartaTia

Public Class KeptCase
    Public Id As Integer
    Public User As String
    Public Western As Boolean
    Public Patient As PatientInfo
End Class

Public Class Service
    Friend Shared DataDir As String
    Const Key As String = "lijfe"
    Shared ReadOnly Seps() As Char = {","c, "，"c, "、"c, ";"c}

    Public Shared Function GetPersonalInfo(ByVal uid As String, ByVal psw As String) As PersonalInfo
        Dim a() As String = Account(uid)
        Dim info As New PersonalInfo
        If a IsNot Nothing AndAlso a(1) = Plain(psw) Then
            info.corp = a(3) : info.corp_addr = a(4) : info.contact = a(5) : info.tel = a(6) : info.email = a(7)
            info.success = True
        End If
        Return info
    End Function

    Public Shared Function GetMyBalance(ByVal strUserInfo As String) As String
        Dim a() As String = Account(strUserInfo)
        Return If(a Is Nothing, "Error: 用户不存在", a(2))
    End Function

    Public Shared Function GetMyBalanceDetail(ByVal strUserInfo As String, ByVal strDateFrom As String, ByVal strDateTo As String) As XmlNode
        Dim doc As New XmlDocument
        Dim root As XmlNode = doc.AppendChild(doc.CreateElement("AccessRecords"))
        Dim user As String = Plain(strUserInfo)
        For Each c() As String In ReadTable("charges.txt")
            Dim d As Date = CDate(c(1))
            If c(0) = user AndAlso d >= CDate(strDateFrom) AndAlso d < CDate(strDateTo) Then
                Dim rec As XmlNode = root.AppendChild(doc.CreateElement("AccessRecord"))
                rec.AppendChild(doc.CreateElement("AccessDate")).InnerText = c(1)
                rec.AppendChild(doc.CreateElement("Howmuch")).InnerText = c(2)
                rec.AppendChild(doc.CreateElement("Memo")).InnerText = c(3)
            End If
        Next
        Return root
    End Function

    Public Shared Function RecipeService(ByVal pi As PatientInfo) As PatientInfo
        Return Prescribe(pi, False, Nothing)
    End Function

    Public Shared Function wRecipeService(ByVal pi As PatientInfo, ByVal rangex As String) As PatientInfo
        Return Prescribe(pi, True, rangex)
    End Function

    ''' <summary>Items of the symptoms' table rows in symptom order, at most WeiShu; charges the fee and keeps the case.</summary>
    Private Shared Function Prescribe(ByVal pi As PatientInfo, ByVal western As Boolean, ByVal rangex As String) As PatientInfo
        Dim accounts As List(Of String()) = ReadTable("accounts.txt")
        Dim user As String = Plain(pi.UserId)
        Dim acc() As String = accounts.Find(Function(r) r(0) = user)
        Dim fee As Decimal = CDec(ReadTable("fees.txt").Find(Function(r) r(0) = If(western, "wRecipeService", "RecipeService"))(1))
        If acc Is Nothing Then
            pi.Error = "Error: 用户不存在"
        ElseIf CDec(acc(2)) < fee Then
            pi.Error = "余额不足：余额 " & acc(2) & " 元，本次需 " & fee & " 元"
        End If
        If pi.Error IsNot Nothing Then Return pi
        Dim allowed As HashSet(Of String) = Nothing
        If western AndAlso rangex IsNot Nothing AndAlso rangex.StartsWith("3") Then allowed = RangeOf(user)
        ' The allergy drugs of the request's filter (the client's "name,id;" pairs): no item of theirs is given.
        Dim refused() As String = ModGena.ConvertToKeyPairs(If(pi.filter, "")).Cast(Of keypair)().Select(Function(k) k.key).ToArray()
        Dim zs As List(Of String) = Symptoms(pi)
        Dim items, names, bianz, codes, diseases As New List(Of String)
        For Each s As String In zs
            For Each h() As String In ReadTable("herbs.txt").FindAll(Function(r) r(0) = s)
                If Not bianz.Contains(h(1)) Then bianz.Add(h(1))
                If Not western Then AddItems(h(2), items, names, pi.WeiShu, allowed, refused)
            Next
            For Each d() As String In If(western, ReadTable("drugs.txt").FindAll(Function(r) r(0) = s), New List(Of String()))
                If Not codes.Contains(d(1)) Then codes.Add(d(1)) : diseases.Add(d(2))
                AddItems(d(3), items, names, pi.WeiShu, allowed, refused)
            Next
        Next
        If items.Count = 0 Then
            pi.Error = "没有与所选症状相符的处方"
            Return pi
        End If
        pi.Recipe = String.Join("，", items)
        pi.Bianz = String.Join("，", bianz)
        If western Then pi.XYZD = String.Join("，", codes) : pi.XYZDName = String.Join("，", diseases)
        acc(2) = (CDec(acc(2)) - fee).ToString()
        WriteTable("accounts.txt", accounts)
        File.AppendAllText(Path.Combine(DataDir, "charges.txt"), String.Join(vbTab, user, Now.ToString("yyyy-MM-dd HH:mm:ss"), fee.ToString(), "处方：" & pi.FullName) & vbLf)
        Dim cases As List(Of KeptCase) = ReadCases()
        cases.Add(New KeptCase With {.Id = 1 + cases.Select(Function(k) k.Id).DefaultIfEmpty(0).Max(), .User = user, .Western = western, .Patient = pi})
        WriteCases(cases)
        Return pi
    End Function

    ''' <summary>The names in zss, else those in body_mainzs and body_nextzs.</summary>
    Private Shared Function Symptoms(ByVal pi As PatientInfo) As List(Of String)
        If pi.zss IsNot Nothing AndAlso pi.zss.Length > 0 Then Return pi.zss.Select(Function(z) z.ZSName).ToList()
        Return (pi.body_mainzs & "," & pi.body_nextzs).Split(Seps, StringSplitOptions.RemoveEmptyEntries).ToList()
    End Function

    Private Shared Sub AddItems(ByVal list As String, ByVal items As List(Of String), ByVal names As List(Of String), ByVal most As Decimal, ByVal allowed As HashSet(Of String), ByVal refused() As String)
        For Each item As String In list.Split("，"c)
            Dim name As String = item.Trim().Split(" "c)(0)
            If (most <= 0 OrElse items.Count < most) AndAlso Not names.Contains(name) AndAlso (allowed Is Nothing OrElse allowed.Contains(name)) AndAlso Not refused.Any(Function(f) name.Contains(f)) Then
                items.Add(item.Trim())
                names.Add(name)
            End If
        Next
    End Sub

    ''' <summary>"disease#symptom，symptom;..." for the diseases sharing a symptom, most shared first, listing their other symptoms.</summary>
    Public Shared Function wDiagnosisService(ByVal mzs As String, ByVal nzs As String, ByVal gender As Short, ByVal old As Short) As String
        Dim given As New List(Of String)((mzs & "," & nzs).Split(Seps, StringSplitOptions.RemoveEmptyEntries))
        Dim found As New List(Of KeyValuePair(Of Integer, String))
        For Each d() As String In ReadTable("diseases.txt")
            If (d(1) = "" OrElse d(1) = If(gender = 0, "女", "男")) AndAlso old >= CInt(d(2)) AndAlso old <= CInt(d(3)) Then
                Dim syms() As String = d(4).Split("，"c)
                Dim rest() As String = syms.Where(Function(s) Not given.Contains(s)).ToArray()
                If rest.Length < syms.Length AndAlso rest.Length > 0 Then found.Add(New KeyValuePair(Of Integer, String)(syms.Length - rest.Length, d(0) & "#" & String.Join("，", rest)))
            End If
        Next
        Return String.Join(";", found.OrderByDescending(Function(f) f.Key).Select(Function(f) f.Value))
    End Function

    Public Shared Function GetAccompany(ByVal zs As String) As DataSet
        Return AccompanyForWM(zs, False)
    End Function

    ''' <summary>A table of the symptoms that go with those in zs (western column when x) and are not among them.</summary>
    Public Shared Function AccompanyForWM(ByVal zs As String, ByVal x As Boolean) As DataSet
        Dim ds As New DataSet("Accompany")
        Dim t As DataTable = ds.Tables.Add("Accompany")
        t.Columns.Add("ZhengSu")
        For Each s As String In Accompanying(zs, If(x, 2, 1))
            t.Rows.Add(s)
        Next
        Return ds
    End Function

    Public Shared Function GetLowAccompany(ByVal zs As String) As String
        Return String.Join(";", Accompanying(zs, 1))
    End Function

    Private Shared Function Accompanying(ByVal zs As String, ByVal col As Integer) As List(Of String)
        Dim given() As String = If(zs, "").Split(Seps, StringSplitOptions.RemoveEmptyEntries)
        Dim found As New List(Of String)
        For Each a() As String In ReadTable("accompany.txt").FindAll(Function(r) given.Contains(r(0)))
            For Each s As String In a(col).Split(Seps, StringSplitOptions.RemoveEmptyEntries)
                If Not given.Contains(s) AndAlso Not found.Contains(s) Then found.Add(s)
            Next
        Next
        Return found
    End Function

    Public Shared Function QueryPatients(ByVal uid As String, ByVal PatientName As String, ByVal DateFrom As String, ByVal DateTo As String) As PatientInfo()
        Return Query(uid, PatientName, DateFrom, DateTo, Function(k) Not k.Western)
    End Function

    ''' <summary>flag 1 lists the western cases only, any other flag all of them.</summary>
    Public Shared Function QueryPatientsV2(ByVal uid As String, ByVal PatientName As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal flag As Integer) As PatientInfo()
        Return Query(uid, PatientName, DateFrom, DateTo, Function(k) flag <> 1 OrElse k.Western)
    End Function

    Private Shared Function Query(ByVal uid As String, ByVal name As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal kind As Func(Of KeptCase, Boolean)) As PatientInfo()
        Dim user As String = Plain(uid)
        Return ReadCases().Where(Function(k) k.User = user AndAlso kind(k) AndAlso (name = "" OrElse k.Patient.FullName = name) AndAlso
                                     k.Patient.JZDate.Date >= CDate(DateFrom) AndAlso k.Patient.JZDate.Date <= CDate(DateTo)) _
                          .Select(Function(k) New PatientInfo With {.BinglId = k.Id, .BinglCode = k.Patient.BinglCode, .FullName = k.Patient.FullName,
                                                                    .Gender = k.Patient.Gender, .JZDate = k.Patient.JZDate}).ToArray()
    End Function

    Public Shared Function GetPatientById(ByVal Id As Integer) As PatientInfo
        Dim k As KeptCase = ReadCases().Find(Function(c) c.Id = Id)
        If k Is Nothing Then Throw New ArgumentException("没有编号为 " & Id & " 的病例")
        k.Patient.BinglId = Id
        Return k.Patient
    End Function

    Public Shared Function SetRange(ByVal uid As String, ByVal ds As DataSet) As Boolean
        If Account(uid) Is Nothing Then Return False
        Directory.CreateDirectory(Path.Combine(DataDir, "ranges"))
        ds.WriteXml(Path.Combine(DataDir, "ranges", Plain(uid) & ".xml"), XmlWriteMode.WriteSchema)
        Return True
    End Function

    ''' <summary>Every value in the user's uploaded range tables.</summary>
    Private Shared Function RangeOf(ByVal user As String) As HashSet(Of String)
        Dim found As New HashSet(Of String)
        Dim f As String = Path.Combine(DataDir, "ranges", user & ".xml")
        If Not File.Exists(f) Then Return found
        Dim ds As New DataSet
        ds.ReadXml(f)
        For Each t As DataTable In ds.Tables
            For Each r As DataRow In t.Rows
                For Each v As Object In r.ItemArray
                    found.Add(v.ToString().Trim())
                Next
            Next
        Next
        Return found
    End Function

    ''' <summary>The user id or password as the client ciphers it, in plain text ("" when it does not decipher).</summary>
    Private Shared Function Plain(ByVal ciphered As String) As String
        Try
            Return ModGena.Decipher(ciphered, Key)
        Catch
            Return ""
        End Try
    End Function

    Private Shared Function Account(ByVal uid As String) As String()
        Dim user As String = Plain(uid)
        Return ReadTable("accounts.txt").Find(Function(r) r(0) = user)
    End Function

    ''' <summary>Rows of a tab-separated table, without its "#" comment and header lines.</summary>
    Private Shared Function ReadTable(ByVal name As String) As List(Of String())
        Return File.ReadAllLines(Path.Combine(DataDir, name)).Where(Function(l) Not l.StartsWith("#")).Skip(1).Where(Function(l) l.Trim() <> "").Select(Function(l) l.Split(vbTab)).ToList()
    End Function

    Private Shared Sub WriteTable(ByVal name As String, ByVal rows As List(Of String()))
        Dim f As String = Path.Combine(DataDir, name)
        Dim lines() As String = File.ReadAllLines(f)
        File.WriteAllLines(f, lines.Take(lines.Count(Function(l) l.StartsWith("#")) + 1).Concat(rows.Select(Function(r) String.Join(vbTab, r))))
    End Sub

    Private Shared Function ReadCases() As List(Of KeptCase)
        Dim f As String = Path.Combine(DataDir, "cases.xml")
        If Not File.Exists(f) Then Return New List(Of KeptCase)
        Using s As Stream = File.OpenRead(f)
            Return New XmlSerializer(GetType(List(Of KeptCase))).Deserialize(s)
        End Using
    End Function

    Private Shared Sub WriteCases(ByVal cases As List(Of KeptCase))
        Using w As XmlWriter = XmlWriter.Create(Path.Combine(DataDir, "cases.xml"), New XmlWriterSettings With {.Indent = True})
            w.WriteComment(" Stand-in for the prescription service: the cases it keeps (GetPatientById, QueryPatients). ")
            Call New XmlSerializer(GetType(List(Of KeptCase))).Serialize(w, cases)
        End Using
    End Sub
End Class
