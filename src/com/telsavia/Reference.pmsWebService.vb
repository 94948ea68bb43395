Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.telsavia
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="pmsWebServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class pmsWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint address comes from application settings, so pointing the client at
            ' another server means changing that setting or assigning Url after construction.
            Me.Url = Global.pmsClosing.My.MySettings.Default.pmsClosing_com_telsavia_pmsWebService
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/mpSendSMSAll", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mpSendSMSAll(ByVal mobileNo As String, ByVal message As String, ByVal smsType As Integer, ByVal fileName As String) As String
            ' Invoke sends the call synchronously and blocks until the reply arrives. It wraps the
            ' arguments as document/literal SOAP elements in array order, which must match the
            ' parameter order the service expects. A SOAP fault is raised as an exception rather
            ' than returned.
            Dim results() As Object = Me.Invoke("mpSendSMSAll", New Object() {mobileNo, message, smsType, fileName})
            ' The single return value of the response is at index 0 and is cast to String, so
            ' whatever status text the service sends goes back to the caller unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/mpSendMailAdmin1All", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mpSendMailAdmin1All(ByVal subject As String, ByVal body As String, ByVal fileName As String, ByVal toMail As String, ByVal ccMail As String, ByVal bccMail As String, ByVal isHtml As Boolean, ByVal hasAttachment As Boolean, ByVal attachmentPath As String, ByVal fromName As String) As String
            ' All ten arguments go in the order listed. The two Boolean flags are serialized as
            ' XML booleans, and empty strings are sent as they are.
            Dim results() As Object = Me.Invoke("mpSendMailAdmin1All", New Object() {subject, body, fileName, toMail, ccMail, bccMail, isHtml, hasAttachment, attachmentPath, fromName})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmUploadXMLFileToWeb", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmUploadXMLFileToWeb(ByVal fileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal fileBytes() As Byte, ByVal licNo As String) As String
            ' The base64Binary data type on fileBytes makes the serializer send the whole byte
            ' array as one base64 text element, so the request grows to about four thirds of the
            ' file size.
            Dim results() As Object = Me.Invoke("dmUploadXMLFileToWeb", New Object() {fileName, fileBytes, licNo})
            ' As in the other calls, the result is the string element from the response, cast at
            ' index 0.
            Return CType(results(0),String)
        End Function
    End Class
End Namespace
