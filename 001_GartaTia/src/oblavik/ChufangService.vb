' Calls a remote SOAP web service over HTTP and exposes each remote operation as a typed method on
' one client class. Each operation comes in three forms. The blocking form goes through the base
' class's Invoke. The Begin/End pair goes through BeginInvoke and EndInvoke with the same
' operation name, so all three forms share one request and reply mapping. Arguments are packed
' into an object array in declaration order. The reply comes back as an object array whose first
' slot is the return value and whose later slots hold ByRef values. The constructor fixes the
' target address once per instance from application settings.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace oblavik
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these thin wrappers, and DesignerCategory
    ''' keeps the class opening in code view. The binding attribute names the SOAP binding and XML
    ''' namespace that every operation below is tied to.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ChufangServiceSoap", [Namespace]:="http://www.eldefen.example/cifangservice/cifangservice.asmx")>  _
    Public Class ChufangService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Chooses the endpoint once per instance: a configured value wins, otherwise a built-in
        ''' default is used, and nothing later rereads configuration. Callers can still overwrite
        ''' Url before making a call.
        ''' </summary>
        Public Sub New()
            ' MyBase.New has to be the first statement; it prepares the protocol object whose Url
            ' property is set below.
            MyBase.New
            ' Looks up the application setting keyed by this class's qualified name. A missing key
            ' yields Nothing and selects the fallback branch, while a key that is present takes
            ' the first branch whatever its value.
            Dim urlSetting As String = System.Configuration.ConfigurationSettings.AppSettings("GartaTia.oblavik.ChufangService")
            If (Not (urlSetting) Is Nothing) Then
                ' Concatenating with an empty string leaves the configured text unchanged, so the
                ' setting is used exactly as written, with no path appended.
                Me.Url = String.Concat(urlSetting, "")
            Else
                ' The fallback addresses the local machine. The namespace in the attributes only
                ' qualifies XML element names and is never dialled, so the two need not agree.
                Me.Url = "http://localhost/eldefen_doctorservice/EldefenService.asmx"
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute fixes the SOAPAction header and wraps the ten arguments in a request
        ''' element named after the operation, each argument as a literal child element in parameter
        ''' order. Renaming or reordering parameters changes the message the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/login", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function login(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str5 As String, ByVal str6 As String, ByVal str7 As String, ByVal str8 As String, ByVal str9 As String, ByVal str10 As String) As String
            ' Invoke looks up this method's attribute by the name passed here, so the string must
            ' stay equal to the method name. It blocks until the reply is parsed and raises a
            ' SoapException when the server answers with a fault.
            Dim results() As Object = Me.Invoke("login", New Object() {str1, str2, str3, str4, str5, str6, str7, str8, str9, str10})
            ' Slot 0 holds the deserialized return value; a reply without a result element leaves
            ' it Nothing, and the cast passes Nothing through.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the same login exchange without blocking. The callback, if given, runs once the
        ''' reply arrives, and asyncState is handed back through the returned IAsyncResult.
        ''' </summary>
        Public Function Beginlogin(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String, ByVal str5 As String, ByVal str6 As String, ByVal str7 As String, ByVal str8 As String, ByVal str9 As String, ByVal str10 As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The argument array mirrors the one in login, so both paths send identical request
            ' bodies.
            Return Me.BeginInvoke("login", New Object() {str1, str2, str3, str4, str5, str6, str7, str8, str9, str10}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult that Beginlogin returned. EndInvoke waits if the call has
        ''' not finished, and it rethrows faults or transport errors here rather than in the Begin
        ''' call.
        ''' </summary>
        Public Function Endlogin(ByVal asyncResult As System.IAsyncResult) As String
            ' The results array has the same layout as in the blocking call, with the return value
            ' in slot 0.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Uses the same wrapping as login but with three arguments. The two operations are
        ''' separate on the wire and share no state inside this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/Logon", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Logon(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String) As String
            Dim results() As Object = Me.Invoke("Logon", New Object() {str1, str2, str3})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginLogon(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Logon", New Object() {str1, str2, str3}, callback, asyncState)
        End Function
        
        Public Function EndLogon(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Sends one string and returns the string reply unchanged; any interpretation of the reply
        ''' is left to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/LogQuery", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogQuery(ByVal str1 As String) As String
            Dim results() As Object = Me.Invoke("LogQuery", New Object() {str1})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Same single-element argument array as LogQuery, so the asynchronous request body matches
        ''' the blocking one.
        ''' </summary>
        Public Function BeginLogQuery(ByVal str1 As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("LogQuery", New Object() {str1}, callback, asyncState)
        End Function
        
        Public Function EndLogQuery(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The array parameter travels both ways. It goes out in the request and, after the reply,
        ''' is replaced by the second result slot, so the caller's variable refers to the returned
        ''' array afterwards.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/GetUserInfo", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserInfo(ByVal str1 As String, ByRef str2() As String, ByVal str3 As String) As String
            Dim results() As Object = Me.Invoke("GetUserInfo", New Object() {str1, str2, str3})
            ' results(1) is the first ByRef value after the return slot. If the reply omits it,
            ' the cast of Nothing leaves str2 as Nothing.
            str2 = CType(results(1),String())
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The asynchronous start takes the array by value, because the updated array can only be
        ''' collected later through the ByRef parameter of EndGetUserInfo.
        ''' </summary>
        Public Function BeginGetUserInfo(ByVal str1 As String, ByVal str2() As String, ByVal str3 As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetUserInfo", New Object() {str1, str2, str3}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Writes the returned array into str2 before returning the string, in the same order as
        ''' the blocking method.
        ''' </summary>
        Public Function EndGetUserInfo(ByVal asyncResult As System.IAsyncResult, ByRef str2() As String) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            str2 = CType(results(1),String())
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Returns a Short, so the server's value is read as a 16-bit integer; a value outside
        ''' -32768 to 32767 cannot be deserialized into this return type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/GetperMuch", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetperMuch(ByVal servicename As String) As Short
            Dim results() As Object = Me.Invoke("GetperMuch", New Object() {servicename})
            ' CType unboxes the Short. If slot 0 were Nothing, the VB conversion would give 0, so
            ' a result of 0 alone does not show whether a value was actually sent.
            Return CType(results(0),Short)
        End Function
        
        Public Function BeginGetperMuch(ByVal servicename As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns at once; the Short only becomes available through EndGetperMuch.
            Return Me.BeginInvoke("GetperMuch", New Object() {servicename}, callback, asyncState)
        End Function
        
        Public Function EndGetperMuch(ByVal asyncResult As System.IAsyncResult) As Short
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Performs the same unboxing as the blocking form, with the same 0-for-Nothing
            ' outcome.
            Return CType(results(0),Short)
        End Function
        
        ''' <summary>
        ''' Returns an XmlNode rather than a typed object, so the result element's XML reaches the
        ''' caller without being mapped to a class. The five strings are sent in the order listed,
        ''' with datend last.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/GetMybingl", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMybingl(ByVal txtBinglID As String, ByVal strUserInfo As String, ByVal txtBinglName As String, ByVal txtBinglDate As String, ByVal datend As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetMybingl", New Object() {txtBinglID, strUserInfo, txtBinglName, txtBinglDate, datend})
            ' The cast only checks that slot 0 is an XmlNode; the node's child structure is not
            ' examined here.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetMybingl(ByVal txtBinglID As String, ByVal strUserInfo As String, ByVal txtBinglName As String, ByVal txtBinglDate As String, ByVal datend As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The asynchronous start uses the same five-element array, so the order rule above
            ' applies here too.
            Return Me.BeginInvoke("GetMybingl", New Object() {txtBinglID, strUserInfo, txtBinglName, txtBinglDate, datend}, callback, asyncState)
        End Function
        
        Public Function EndGetMybingl(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Like GetMybingl, this operation returns raw XML for the caller to walk, here from three
        ''' string arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/DigiDoctorService", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DigiDoctorService(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("DigiDoctorService", New Object() {str1, str2, str3})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginDigiDoctorService(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DigiDoctorService", New Object() {str1, str2, str3}, callback, asyncState)
        End Function
        
        Public Function EndDigiDoctorService(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Sends one string and returns a string; any conversion of the reply to a number is the
        ''' caller's job, including handling a Nothing or non-numeric reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/GetMyMuchCount", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMyMuchCount(ByVal strUserInfo As String) As String
            Dim results() As Object = Me.Invoke("GetMyMuchCount", New Object() {strUserInfo})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetMyMuchCount(ByVal strUserInfo As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetMyMuchCount", New Object() {strUserInfo}, callback, asyncState)
        End Function
        
        Public Function EndGetMyMuchCount(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The date bounds are sent as plain strings, so their format is whatever the server
        ''' accepts; nothing here parses or checks them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/GetMyMuchList", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMyMuchList(ByVal strUserInfo As String, ByVal strDateFrom As String, ByVal strDateTo As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetMyMuchList", New Object() {strUserInfo, strDateFrom, strDateTo})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetMyMuchList(ByVal strUserInfo As String, ByVal strDateFrom As String, ByVal strDateTo As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetMyMuchList", New Object() {strUserInfo, strDateFrom, strDateTo}, callback, asyncState)
        End Function
        
        Public Function EndGetMyMuchList(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Deserializes the reply straight into a PersonalInfo instance. uid and psw travel as
        ''' ordinary string elements of the request body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/GetPersonalInfo", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPersonalInfo(ByVal uid As String, ByVal psw As String) As PersonalInfo
            Dim results() As Object = Me.Invoke("GetPersonalInfo", New Object() {uid, psw})
            Return CType(results(0),PersonalInfo)
        End Function
        
        Public Function BeginGetPersonalInfo(ByVal uid As String, ByVal psw As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same two-element argument array as GetPersonalInfo; the PersonalInfo is only
            ' produced by EndGetPersonalInfo.
            Return Me.BeginInvoke("GetPersonalInfo", New Object() {uid, psw}, callback, asyncState)
        End Function
        
        Public Function EndGetPersonalInfo(ByVal asyncResult As System.IAsyncResult) As PersonalInfo
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PersonalInfo)
        End Function
        
        ''' <summary>
        ''' Follows the single-string-in, string-out pattern of GetMyMuchCount.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/GetMyBalance", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMyBalance(ByVal strUserInfo As String) As String
            Dim results() As Object = Me.Invoke("GetMyBalance", New Object() {strUserInfo})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetMyBalance(ByVal strUserInfo As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetMyBalance", New Object() {strUserInfo}, callback, asyncState)
        End Function
        
        Public Function EndGetMyBalance(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Takes the same three-string argument pattern as GetMyBalanceDetail's sibling
        ''' GetMyMuchList and likewise returns an XmlNode.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/GetMyBalanceDetail", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMyBalanceDetail(ByVal strUserInfo As String, ByVal strDateFrom As String, ByVal strDateTo As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetMyBalanceDetail", New Object() {strUserInfo, strDateFrom, strDateTo})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetMyBalanceDetail(ByVal strUserInfo As String, ByVal strDateFrom As String, ByVal strDateTo As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetMyBalanceDetail", New Object() {strUserInfo, strDateFrom, strDateTo}, callback, asyncState)
        End Function
        
        Public Function EndGetMyBalanceDetail(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' The Integer argument is boxed into the array and serialized as an integer element. This
        ''' is the only operation here keyed by a number rather than strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/GetPatientById", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPatientById(ByVal Id As Integer) As PatientInfo
            Dim results() As Object = Me.Invoke("GetPatientById", New Object() {Id})
            ' A reply without a result element casts to Nothing rather than throwing, so a Nothing
            ' PatientInfo has to be handled by the caller.
            Return CType(results(0),PatientInfo)
        End Function
        
        Public Function BeginGetPatientById(ByVal Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetPatientById", New Object() {Id}, callback, asyncState)
        End Function
        
        Public Function EndGetPatientById(ByVal asyncResult As System.IAsyncResult) As PatientInfo
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PatientInfo)
        End Function
        
        ''' <summary>
        ''' Differs from QueryPatients only by the extra Integer flag. Both return PatientInfo
        ''' arrays whose items are mapped as non-nillable elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/QueryPatientsV2", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function QueryPatientsV2(ByVal uid As String, ByVal PatientName As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal flag As Integer) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> PatientInfo()
            Dim results() As Object = Me.Invoke("QueryPatientsV2", New Object() {uid, PatientName, DateFrom, DateTo, flag})
            ' A missing result element and an empty one come back differently: Nothing versus a
            ' zero-length array.
            Return CType(results(0),PatientInfo())
        End Function
        
        Public Function BeginQueryPatientsV2(ByVal uid As String, ByVal PatientName As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal flag As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("QueryPatientsV2", New Object() {uid, PatientName, DateFrom, DateTo, flag}, callback, asyncState)
        End Function
        
        Public Function EndQueryPatientsV2(ByVal asyncResult As System.IAsyncResult) As PatientInfo()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PatientInfo())
        End Function
        
        ''' <summary>
        ''' The four-argument form is its own operation on the wire, not a call to QueryPatientsV2
        ''' with some default flag.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/QueryPatients", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function QueryPatients(ByVal uid As String, ByVal PatientName As String, ByVal DateFrom As String, ByVal DateTo As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> PatientInfo()
            Dim results() As Object = Me.Invoke("QueryPatients", New Object() {uid, PatientName, DateFrom, DateTo})
            Return CType(results(0),PatientInfo())
        End Function
        
        Public Function BeginQueryPatients(ByVal uid As String, ByVal PatientName As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The array carries four strings in signature order, matching the blocking
            ' QueryPatients request.
            Return Me.BeginInvoke("QueryPatients", New Object() {uid, PatientName, DateFrom, DateTo}, callback, asyncState)
        End Function
        
        Public Function EndQueryPatients(ByVal asyncResult As System.IAsyncResult) As PatientInfo()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PatientInfo())
        End Function
        
        ''' <summary>
        ''' gender and old are Shorts, so they go out as 16-bit integers and must fit that range
        ''' before the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/wDiagnosisService", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function wDiagnosisService(ByVal mzs As String, ByVal nzs As String, ByVal gender As Short, ByVal old As Short) As String
            ' The array order must match the signature order, because Invoke pairs the values
            ' positionally with the serialized parameter list.
            Dim results() As Object = Me.Invoke("wDiagnosisService", New Object() {mzs, nzs, gender, old})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginwDiagnosisService(ByVal mzs As String, ByVal nzs As String, ByVal gender As Short, ByVal old As Short, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("wDiagnosisService", New Object() {mzs, nzs, gender, old}, callback, asyncState)
        End Function
        
        Public Function EndwDiagnosisService(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Sends a whole PatientInfo plus a string and gets a PatientInfo back. The returned object
        ''' is built from the reply, so changes made by the server are seen only through the return
        ''' value, never in pi.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/wRecipeService", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function wRecipeService(ByVal pi As PatientInfo, ByVal rangex As String) As PatientInfo
            Dim results() As Object = Me.Invoke("wRecipeService", New Object() {pi, rangex})
            Return CType(results(0),PatientInfo)
        End Function
        
        Public Function BeginwRecipeService(ByVal pi As PatientInfo, ByVal rangex As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("wRecipeService", New Object() {pi, rangex}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns a fresh PatientInfo from the reply, separate from the pi that was passed to
        ''' BeginwRecipeService.
        ''' </summary>
        Public Function EndwRecipeService(ByVal asyncResult As System.IAsyncResult) As PatientInfo
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PatientInfo)
        End Function
        
        ''' <summary>
        ''' One-argument counterpart of wRecipeService, under the same rule that pi is not updated
        ''' in place.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/RecipeService", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecipeService(ByVal pi As PatientInfo) As PatientInfo
            Dim results() As Object = Me.Invoke("RecipeService", New Object() {pi})
            Return CType(results(0),PatientInfo)
        End Function
        
        Public Function BeginRecipeService(ByVal pi As PatientInfo, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RecipeService", New Object() {pi}, callback, asyncState)
        End Function
        
        Public Function EndRecipeService(ByVal asyncResult As System.IAsyncResult) As PatientInfo
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PatientInfo)
        End Function
        
        ''' <summary>
        ''' Sends a DataSet, which the serializer writes with its schema and rows. The Boolean reply
        ''' becomes False if slot 0 is Nothing, because converting Nothing to Boolean in VB yields
        ''' False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/SetRange", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetRange(ByVal uid As String, ByVal ds As DataSet) As Boolean
            Dim results() As Object = Me.Invoke("SetRange", New Object() {uid, ds})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginSetRange(ByVal uid As String, ByVal ds As DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetRange", New Object() {uid, ds}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Uses the same conversion as SetRange, so a missing result also reads as False here.
        ''' </summary>
        Public Function EndSetRange(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The reply is typed as Object, so slot 0 is handed back without a cast. Its runtime type
        ''' is whatever the deserializer produced for the response element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/SetVersion", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetVersion(ByVal uid As String, ByVal psw As String, ByVal ver As String) As Object
            Dim results() As Object = Me.Invoke("SetVersion", New Object() {uid, psw, ver})
            ' No conversion happens here. A caller assigning the result to a typed variable
            ' performs the conversion itself, which Option Strict Off allows implicitly.
            Return results(0)
        End Function
        
        Public Function BeginSetVersion(ByVal uid As String, ByVal psw As String, ByVal ver As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetVersion", New Object() {uid, psw, ver}, callback, asyncState)
        End Function
        
        Public Function EndSetVersion(ByVal asyncResult As System.IAsyncResult) As Object
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Hands back the untyped value in the same way as SetVersion.
            Return results(0)
        End Function
        
        ''' <summary>
        ''' String-returning sibling of GetAccompany that takes the same single string argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/GetLowAccompany", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLowAccompany(ByVal zs As String) As String
            Dim results() As Object = Me.Invoke("GetLowAccompany", New Object() {zs})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetLowAccompany(ByVal zs As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetLowAccompany", New Object() {zs}, callback, asyncState)
        End Function
        
        Public Function EndGetLowAccompany(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Returns a DataSet rebuilt from the schema and rows in the reply. It is a detached copy,
        ''' with no link back to the server's data.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/GetAccompany", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAccompany(ByVal zs As String) As DataSet
            Dim results() As Object = Me.Invoke("GetAccompany", New Object() {zs})
            Return CType(results(0),DataSet)
        End Function
        
        Public Function BeginGetAccompany(ByVal zs As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAccompany", New Object() {zs}, callback, asyncState)
        End Function
        
        Public Function EndGetAccompany(ByVal asyncResult As System.IAsyncResult) As DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DataSet)
        End Function
        
        ''' <summary>
        ''' This overloads GetAccompany in VB but is a distinct operation on the wire. MessageName
        ''' gives it the internal name GetAccompany1, while the request element, SOAPAction and
        ''' result element all use AccompanyForWM.
        ''' </summary>
        <System.Web.Services.WebMethodAttribute(MessageName:="GetAccompany1"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eldefen.example/cifangservice/cifangservice.asmx/AccompanyForWM", RequestElementName:="AccompanyForWM", RequestNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", ResponseElementName:="AccompanyForWMResponse", ResponseNamespace:="http://www.eldefen.example/cifangservice/cifangservice.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAccompany(ByVal zs As String, ByVal x As Boolean) As <System.Xml.Serialization.XmlElementAttribute("AccompanyForWMResult")> DataSet
            ' Invoke receives the MessageName, not the VB method name, because two methods share
            ' the name GetAccompany. Changing either string without the other breaks the lookup.
            Dim results() As Object = Me.Invoke("GetAccompany1", New Object() {zs, x})
            Return CType(results(0),DataSet)
        End Function
        
        ''' <summary>
        ''' Uses the same GetAccompany1 name as the blocking overload, so the asynchronous pair
        ''' resolves to the AccompanyForWM mapping as well.
        ''' </summary>
        Public Function BeginGetAccompany1(ByVal zs As String, ByVal x As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAccompany1", New Object() {zs, x}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the DataSet read from the AccompanyForWMResult element named by the return
        ''' attribute on the blocking overload.
        ''' </summary>
        Public Function EndGetAccompany1(ByVal asyncResult As System.IAsyncResult) As DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DataSet)
        End Function
    End Class
    
End Namespace
