Option Strict On
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace localhost

    ''' <summary>
    ''' Client of the tag server (SOAP 1.1, document/literal, namespace http://tempuri.org/): the
    ''' account check, the tag counts, the VIN check, the tag and error logs and the update check.
    ''' mdlMain points Url at the Setup row's URL.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New()
            ' Until Url is reassigned, every call goes to this local address.
            Me.Url = "http://localhost/Service.asmx"
        End Sub

        ''' <summary>
        ''' The SOAP action and the wrapped literal style must match the server's binding; each
        ''' request element takes the method's name in the tempuri.org namespace, with parameters in
        ''' the order of the Invoke array.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://tempuri.org/GetServiceInfoNEW", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetServiceInfoNEW(ByVal AccountID As String, ByVal Password As String) As ServiceInfo
            ' Invoke is synchronous, blocking the caller until the reply arrives or a
            ' SoapException or WebException is raised; results(0) is the return element
            ' deserialised as ServiceInfo.
            Dim results() As Object = Me.Invoke("GetServiceInfoNEW", New Object() {AccountID, Password})
            Return CType(results(0), ServiceInfo)
        End Function

        <SoapDocumentMethodAttribute("http://tempuri.org/VerifyVIN", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function VerifyVIN(ByVal AccountID As String, ByVal Password As String, ByVal VIN As String) As String
            ' The VIN check's answer is passed back as the plain string the server sent, unparsed.
            Dim results() As Object = Me.Invoke("VerifyVIN", New Object() {AccountID, Password, VIN})
            Return CType(results(0), String)
        End Function

        <SoapDocumentMethodAttribute("http://tempuri.org/GetTagCountNEW2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetTagCountNEW2(ByVal UserName As String, ByVal Password As String, ByVal TagType As Integer) As String
            ' TagType is sent as an integer, but the count comes back as a string that callers
            ' must convert.
            Dim results() As Object = Me.Invoke("GetTagCountNEW2", New Object() {UserName, Password, TagType})
            Return CType(results(0), String)
        End Function

        <SoapDocumentMethodAttribute("http://tempuri.org/LogTagEntry", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub LogTagEntry(ByVal AccountID As String, ByVal LoginName As String, ByVal MachineName As String, ByVal Entry As EntryInfo)
            ' Nothing is returned, yet Invoke still waits for the server's empty reply and raises
            ' any SOAP fault.
            Me.Invoke("LogTagEntry", New Object() {AccountID, LoginName, MachineName, Entry})
        End Sub

        <SoapDocumentMethodAttribute("http://tempuri.org/SendStatusCode", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub SendStatusCode(ByVal UserName As String, ByVal Password As String, ByVal StatusCode As Integer, ByVal Version As String, ByVal MachineName As String, ByVal LoginName As String, ByVal DataSent As String, ByVal DataReceived As String)
            ' Eight values in the declared order, with StatusCode sent as an integer and the rest
            ' as strings.
            Me.Invoke("SendStatusCode", New Object() {UserName, Password, StatusCode, Version, MachineName, LoginName, DataSent, DataReceived})
        End Sub

        <SoapDocumentMethodAttribute("http://tempuri.org/LogError", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub LogError(ByVal UserName As String, ByVal Version As String, ByVal ErrorText As String, ByVal MachineName As String, ByVal LoginName As String, ByVal DataSent As String, ByVal DataReceived As String)
            ' Unlike SendStatusCode, no password or status code is sent; the user is named by
            ' UserName alone.
            Me.Invoke("LogError", New Object() {UserName, Version, ErrorText, MachineName, LoginName, DataSent, DataReceived})
        End Sub

        <SoapDocumentMethodAttribute("http://tempuri.org/CheckForUpdate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function CheckForUpdate(ByVal Version As String) As String
            ' Only the version is sent; the reply string is returned as it came for the caller to
            ' interpret.
            Dim results() As Object = Me.Invoke("CheckForUpdate", New Object() {Version})
            Return CType(results(0), String)
        End Function
    End Class

End Namespace
