Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace br.com.welvevik.www
    
    ''' <summary>
    ''' SOAP client proxy built on SoapHttpClientProtocol. Each operation has a blocking method plus
    ''' a Begin/End pair, and all three pass the same name to Invoke, BeginInvoke or EndInvoke. That
    ''' name must match the attributed synchronous method, whose SoapDocumentMethodAttribute
    ''' supplies the action and namespaces for every call.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://tempuri.org/WebserviceFidelidade1/Service1")>  _
    Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The endpoint is fixed here; assigning Url after construction sends the calls to another
        ''' server.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "http://www.loyaltyclub.example/service1.asmx"
        End Sub
        
        ''' <summary>
        ''' Literal use with wrapped parameters puts one element named after the operation in the
        ''' request body, with one child per argument. results(0) holds the single return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WebserviceFidelidade1/Service1/Teste", RequestNamespace:="http://tempuri.org/WebserviceFidelidade1/Service1", ResponseNamespace:="http://tempuri.org/WebserviceFidelidade1/Service1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Teste() As String
            ' New Object(-1) {} is an empty array, since Teste takes no arguments.
            Dim results() As Object = Me.Invoke("Teste", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginTeste(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the call without blocking. The callback runs when the reply arrives, and
            ' EndTeste with the same IAsyncResult returns the string, waiting if the call has not
            ' finished.
            Return Me.BeginInvoke("Teste", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndTeste(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WebserviceFidelidade1/Service1/SalvaImagem", RequestNamespace:="http://tempuri.org/WebserviceFidelidade1/Service1", ResponseNamespace:="http://tempuri.org/WebserviceFidelidade1/Service1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SalvaImagem(ByVal Imagem() As Byte, ByVal CodigoClienteFoto As Integer, ByVal CodigoLojaFoto As Integer) As Boolean
            ' The array order must follow the method's parameter order, because the arguments are
            ' serialized by position against that signature.
            Dim results() As Object = Me.Invoke("SalvaImagem", New Object() {Imagem, CodigoClienteFoto, CodigoLojaFoto})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginSalvaImagem(ByVal Imagem() As Byte, ByVal CodigoClienteFoto As Integer, ByVal CodigoLojaFoto As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SalvaImagem", New Object() {Imagem, CodigoClienteFoto, CodigoLojaFoto}, callback, asyncState)
        End Function
        
        Public Function EndSalvaImagem(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Sends SQL text for the service to run and receives a serialized DataSet in the SOAP
        ''' reply. LoyaltyPoints always passes an empty strconn and True here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WebserviceFidelidade1/Service1/RetornaDataSet", RequestNamespace:="http://tempuri.org/WebserviceFidelidade1/Service1", ResponseNamespace:="http://tempuri.org/WebserviceFidelidade1/Service1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetornaDataSet(ByVal strconn As String, ByVal Consulta As String, ByVal WebService As Boolean) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("RetornaDataSet", New Object() {strconn, Consulta, WebService})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginRetornaDataSet(ByVal strconn As String, ByVal Consulta As String, ByVal WebService As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RetornaDataSet", New Object() {strconn, Consulta, WebService}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' EndInvoke waits for the reply started by BeginRetornaDataSet and returns its values, and
        ''' the first one is cast to a DataSet.
        ''' </summary>
        Public Function EndRetornaDataSet(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
    End Class
    
End Namespace
