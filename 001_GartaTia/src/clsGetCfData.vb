' Fetches patient data from the ChufangService web service, through RecipeService or
' wRecipeService as formstyle selects, and saves it under BinglId through BinglDataAdapter.
' Progress goes out through FinishGetData: "1" at the start, 0 on success, and the service's error
' text or a network-failure message otherwise.
Imports GartaTia.oblavik
Imports System.Web.Services.Protocols

Public Class clsGetCfData
    Public Event FinishGetData(ByVal Rtnval As String)
    Public patient As PatientInfo
    Public BinglId As String
    Friend range As String
    Sub GetAllofDataFromServer()

        On Error GoTo errhandle
        RaiseEvent FinishGetData("1")
        If cfsv Is Nothing Then
            cfsv = New oblavik.ChufangService
            cfsv.Timeout = 3600000
        End If
        Dim pi As New PatientInfo
        Select Case formstyle
            Case AppNames.standard
                pi = cfsv.RecipeService(patient)
            Case AppNames.westmedicine
                pi = cfsv.wRecipeService(patient, range)

        End Select
        If Not (pi.Error Is Nothing) Then
            RaiseEvent FinishGetData(pi.Error)
            Exit Sub
        End If
        Dim bdp As New BinglDataAdapter(BinglId)
        bdp.SaveServiceInfo(pi)
        RaiseEvent FinishGetData(0)
        Exit Sub
errhandle:
        If Err.Number Then
            RaiseEvent FinishGetData("网络传送失败，可能原因：" & Err.Description)
        End If
    End Sub
End Class
