Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace localhost
    
    ''' <summary>
    ''' Client proxy for a SOAP authentication service; each call is serialized as a
    ''' document/literal wrapped message and sent over HTTP by the base SoapHttpClientProtocol.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CAuthenticationServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class CAuthenticationService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Public Sub New()
            MyBase.New
            ' The endpoint is fixed here, so every new instance targets the same local service
            ' unless a caller assigns Url afterwards.
            Me.Url = "http://localhost/slnAuthenticationService/AuthenticationService.asmx"
        End Sub
        
        ''' <summary>
        ''' The SOAP action and namespaces must match the service binding, or the server will not
        ''' route the request to its method.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/fncAuthenticateUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function fncAuthenticateUser(ByVal strLoginID As String, ByVal strPassword As String) As Integer
            ' Arguments are passed positionally, so the array order must match the service
            ' signature (login ID first, then password); the single return value arrives as
            ' element 0.
            Dim results() As Object = Me.Invoke("fncAuthenticateUser", New Object() {strLoginID, strPassword})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking; the result is only obtained by passing the
        ''' returned IAsyncResult to EndfncAuthenticateUser.
        ''' </summary>
        Public Function BeginfncAuthenticateUser(ByVal strLoginID As String, ByVal strPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("fncAuthenticateUser", New Object() {strLoginID, strPassword}, callback, asyncState)
        End Function
        
        Public Function EndfncAuthenticateUser(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Blocks until the call begun by BeginfncAuthenticateUser completes, then unwraps the
            ' integer result the same way as the synchronous call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
    End Class
End Namespace
