' Declares plain data classes that XmlSerializer maps to and from XML types in the clinicservice
' namespace, for exchange through SOAP web service calls. Each class exposes only public fields,
' which the serializer reads and writes by name, and PatientInfo nests an array of zs records.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace oblavik
    
    ''' <summary>
    ''' Every class here uses the same XML namespace, so changing it stops these types matching the
    ''' service's schema.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.service.example/clinicservice/clinicservice.asmx")>  _
    Public Class PersonalInfo
        
        Public corp As String
        
        Public corp_addr As String
        
        Public contact As String
        
        Public tel As String
        
        Public email As String
        
        ''' <summary>
        ''' Boolean is a value type, so a missing element leaves this False.
        ''' </summary>
        Public success As Boolean
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.service.example/clinicservice/clinicservice.asmx")>  _
    Public Class zs
        
        Public ZSName As String
        
        Public Desc1 As String
        
        Public Desc2 As String
        
        ''' <summary>
        ''' The date is held as three separate Short parts, not as a Date.
        ''' </summary>
        Public Year As Short
        
        Public Month As Short
        
        Public Day As Short
        
        Public Level As Short
        
        Public IsSerious As Boolean
        
        ''' <summary>
        ''' Same name and type as PatientInfo.BinglId.
        ''' </summary>
        Public BinglId As Integer
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.service.example/clinicservice/clinicservice.asmx")>  _
    Public Class PatientInfo
        
        Public BinglId As Integer
        
        Public BinglCode As String
        
        Public FullName As String
        
        Public Gender As String
        
        Public BornAddr As String
        
        Public Address As String
        
        Public Postcode As String
        
        Public Telephone As String
        
        Public body_mainzs As String
        
        Public body_nextzs As String
        
        Public DrName As String
        
        Public Bianz As String
        
        Public Recipe As String
        
        Public WeiShu As Decimal
        
        Public JiLiang As Decimal
        
        Public Wet As Decimal
        
        ''' <summary>
        ''' Date is a value type, so the serializer always writes it, even when unset.
        ''' </summary>
        Public Birthday As Date
        
        Public JZDate As Date
        
        Public PWJJ As Boolean
        
        Public XYZD As String
        
        Public XYZDName As String
        
        Public jjz As String
        
        Public level1 As Integer
        
        Public level2 As Integer
        
        Public filter As String
        
        ''' <summary>
        ''' With IsNullable false, Nothing items in the array are skipped when serializing, not
        ''' written as nil elements.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public zss() As zs
        
        ''' <summary>
        ''' The brackets let the keyword Error serve as the field name, so the element stays named
        ''' Error.
        ''' </summary>
        Public [Error] As String
        
        Public UserId As String
    End Class
    
End Namespace
