Imports GartaTia

Public Class DataTests
    Private Shared Function NewPatient() As oblavik.PatientInfo
        Return New oblavik.PatientInfo With {.BinglCode = "B001", .FullName = "张三", .Gender = "男", .Wet = 60,
            .Birthday = #1980-05-06#, .BornAddr = "北京", .Address = "北京市东城区", .Postcode = "100010",
            .Telephone = "010-12345678", .body_mainzs = "发热,胸痛", .body_nextzs = "咳嗽", .WeiShu = 12,
            .JiLiang = 7, .jjz = "", .filter = "青霉素", .DrName = "李医生", .JZDate = #2024-03-01 09:30:00#}
    End Function

    <Fact>
    Public Sub SavePatientAndReadItBack()
        UseStyle(AppNames.standard)
        Dim id As String = New BinglDataAdapter().SaveBaseInfo(NewPatient())
        Assert.NotEqual("-1", id)
        Dim p As oblavik.PatientInfo = New BinglDataAdapter(id).GetPatient()
        Assert.Equal("张三", p.FullName)
        Assert.Equal(#1980-05-06#, p.Birthday)
        Assert.Equal(#2024-03-01 09:30:00#, p.JZDate)
        Assert.Equal(12D, p.WeiShu)
        Assert.Equal("青霉素", p.filter)
        Assert.Equal(CStr(BinglStatus.BinglUnfinished), New BinglDataAdapter(id).GetStatus())
    End Sub
End Class
