''' <summary>
''' Ranks one case's symptom rows by urgency, formats them into a comma list, splits such a list
''' into main and accompanying symptoms, and saves both. UpdateLevel writes a Level to each
''' CaseDetail row for the stored Id and reads them back in level order. SplitZs fills mzs and nzs
''' from a list, and Save writes two strings to the huanze row with the same Id. Each database
''' method opens the connection cn itself and closes it before returning or rethrowing.
''' </summary>
Public Class DataOprate
    Private binglId As String

    Public Sub New(ByVal val As String)
        binglId = val
    End Sub

    '症状按级别重新排序
    Public Function UpdateLevel() As String
        If cn.State = ConnectionState.Open Then cn.Close()
        cn.Open()
        Dim ss As Int16
        Dim result As String = ""
        Dim rdr As OleDb.OleDbDataReader
        Dim left As String
        Dim inst As OleDb.OleDbCommand
        Try

            ' The four updates run from least to most urgent, so a later match overwrites an
            ' earlier one. Every row starts at 3, key items become 2 and emergency items 1, and
            ' rows flagged IsSerious end at 0 whatever they matched.
            inst = New OleDb.OleDbCommand( _
                        "UPDATE CaseDetail SET CaseDetail.[Level] = 3 " & _
                        "WHERE CaseDetail.Id=?", cn)
            inst.Parameters.AddWithValue("@Id", binglId)
            inst.ExecuteNonQuery()

            inst = New OleDb.OleDbCommand( _
                "UPDATE CaseDetail INNER JOIN KeyItem " & _
                "ON CaseDetail.ZhengSu = KeyItem.CaseItem " & _
                "SET CaseDetail.[Level] = 2 " & _
                "WHERE (((CaseDetail.Id)=?))", cn)
            inst.Parameters.AddWithValue("@Id", binglId)
            ss = inst.ExecuteNonQuery()


            inst = New OleDb.OleDbCommand( _
                "UPDATE EmergencyItem INNER JOIN CaseDetail " & _
                "ON EmergencyItem.CaseItem = CaseDetail.ZhengSu " & _
                "SET CaseDetail.[Level] = 1 " & _
                "WHERE ((CaseDetail.Id)=?)", cn)
            inst.Parameters.AddWithValue("@Id", binglId)
            ss = inst.ExecuteNonQuery()

            inst = New OleDb.OleDbCommand( _
                "UPDATE CaseDetail SET CaseDetail.[Level] = 0 " & _
                "WHERE (((CaseDetail.IsSerious)=True) " & _
                "AND ((CaseDetail.Id)=?))", cn)
            inst.Parameters.AddWithValue("@Id", binglId)
            ss = inst.ExecuteNonQuery()

            Dim cmd As New OleDb.OleDbCommand( _
               "SELECT CaseDetail.ZhengSu, CaseDetail.Details1, CaseDetail.Details2, CaseDetail.Level " & _
                "FROM(CaseDetail) WHERE(((CaseDetail.Id) = ?))" & _
                "ORDER BY CaseDetail.Level, CaseDetail.BingCheng_year DESC , CaseDetail.BingCheng_months DESC , CaseDetail.BingCheng_days DESC", cn)
            cmd.Parameters.AddWithValue("@Id", binglId)

            rdr = cmd.ExecuteReader
            Dim first As String = ""
            left = ""
            ' sign makes the first row above level 0 add one extra comma, leaving an empty entry
            ' between serious and other symptoms. Level-0 A with Details1 "x" and Details2 "h",
            ' then level-3 B, gives "A,h,,B,x".
            Dim sign As Boolean = False

            While rdr.Read
                Dim lv As Int16 = rdr.GetInt16(3)
                If lv = 0 Then
                    result += rdr.GetString(0) + ","
                    first = ""
                    ' Details2 is placed before Details1, and the first part follows the symptom
                    ' name. The remainder goes into left, which is appended once at the end, so
                    ' only the last remainder set survives.
                    GetAttribute(rdr.GetString(2) + "," + rdr.GetString(1), first, left)
                    If first <> "" Then
                        result = result + first + ","
                    End If
                Else
                    If Not sign Then
                        result += ","
                        sign = True
                    End If
                    result += rdr.GetString(0) + ","
                End If
            End While

            If left <> "" Then
                result += left
            End If
            rdr.Close()
            cn.Close()

        Catch ex As Exception
            cn.Close()
            Throw
        End Try

        Return result.Trim(",")
    End Function

    Private Function GetAttribute(ByVal val As String, ByRef first As String, ByRef left As String) As String
        If IsValid(val) Then
            Dim n As Int16 = val.IndexOf(",")
            ' A comma at index 0, or no comma, puts the whole value in first and leaves left
            ' unchanged. "a,b,c" gives first "a" and left "b,c".
            If n > 0 Then
                first = val.Substring(0, n)
                left = val.Substring(n + 1)
            Else
                first = val
            End If
        End If
    End Function

    Public mzs As String            '主症状
    Public nzs As String            '伴症状

    '当见症超过三个的时候，第一第二第三个见症是主见症，其余是伴见症
    Public Sub SplitZs(ByVal val As String)
        Dim idx As Int16 = 0
        mzs = ""
        nzs = ""
        Dim arrs() As String = Split(val, ",")
        For Each s As String In arrs
            If s <> "" Then
                ' Empty entries are skipped and not counted, so "A,B,,C,D" yields mzs "A,B,C" and
                ' nzs "D".
                If idx < 3 Then
                    mzs += s + ","
                    idx += 1
                Else
                    nzs += s + ","
                End If
            End If
        Next
        mzs = mzs.Trim(",")
        nzs = nzs.Trim(",")
    End Sub

    Public Sub Save(ByVal mains As String, ByVal nexts As String)
        Try
            If (cn.State = ConnectionState.Open) Then cn.Close()
            cn.Open()
            Dim inst As New OleDb.OleDbCommand("update huanze set body_mainzs=?, body_nextzs=? where id =?", cn)
            ' Nothing is stored as an empty string.
            inst.Parameters.AddWithValue("@mains", If(mains, ""))
            inst.Parameters.AddWithValue("@nexts", If(nexts, ""))
            inst.Parameters.AddWithValue("@id", binglId)
            inst.ExecuteNonQuery()
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Throw

        End Try
    End Sub
End Class
