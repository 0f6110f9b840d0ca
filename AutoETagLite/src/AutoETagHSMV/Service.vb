Option Strict On
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace AutoETagHSMV

    ''' <summary>
    ''' Client of the state registration service (SOAP 1.1, document/literal). Every request is one
    ''' wsActionRouter call: an action code and a "|KEY=VALUE|...|" message in, a message of the
    ''' same form out. mdlMain points Url at the DMVURL that the tag server hands back.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Web.Services.WebServiceBindingAttribute(Name:="WebServiceActionRouterSoapBinding", [Namespace]:="urn:WebServiceActionRouter")>
    Public Class WebServiceActionRouterService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New()
            Me.Url = "http://localhost/TempTag/services/WebServiceInitialize"
        End Sub

        <SoapDocumentMethodAttribute("urn:WebServiceActionRouter/wsActionRouter", RequestNamespace:="urn:WebServiceActionRouter", ResponseNamespace:="urn:WebServiceActionRouter", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function wsActionRouter(ByVal userName As String, ByVal password As String, ByVal actionCode As String, ByVal message As String) As String
            Dim results() As Object = Me.Invoke("wsActionRouter", New Object() {userName, password, actionCode, message})
            Return CType(results(0), String)
        End Function
    End Class

    Public Class wsActionRouterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

End Namespace
