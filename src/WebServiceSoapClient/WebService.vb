Namespace WebServiceSoapClient
    
    ''' <summary>
    ''' Client of the vendor's SOAP web service (document/literal, wrapped). Its Url is the
    ''' application setting test1_com_solronix_www_WebService.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WebServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Takes the endpoint from the application setting, so every call goes to the server that
        ''' setting names unless Url is changed later.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = Global.IDM.My.MySettings.Default.test1_com_solronix_www_WebService
        End Sub
        
        ''' <summary>
        ''' The SOAPAction and the wrapped literal style make the request body a single GetVersion
        ''' element in the service namespace. Each argument becomes a child element named after its
        ''' parameter. The name passed to Invoke must match this method's name, because Invoke finds
        ''' this attribute through it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersion() As String
            ' New Object(-1) {} is an empty argument array. The operation has no parameters, and
            ' the array length must match the parameter count.
            Dim results() As Object = Me.Invoke("GetVersion", New Object(-1) {})
            ' Invoke returns the return value first, followed by any out parameters, so element 0
            ' is the deserialized GetVersionResult.
            Return CType(results(0),String)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetVersionMessage", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersionMessage() As String
            Dim results() As Object = Me.Invoke("GetVersionMessage", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTotalLanguage", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTotalLanguage() As LanguageData()
            ' The result element is deserialized into an array with one LanguageData for each
            ' LanguageData child.
            Dim results() As Object = Me.Invoke("GetTotalLanguage", New Object(-1) {})
            Return CType(results(0),LanguageData())
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTexts", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTexts(ByVal id As Integer) As Data
            ' Arguments go into the array in parameter order, and Invoke serializes this one as an
            ' id element.
            Dim results() As Object = Me.Invoke("GetTexts", New Object() {id})
            Return CType(results(0),Data)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFiles", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFiles(ByVal id As Integer) As FileDownload
            ' When the service has no language for the id, it answers with a SOAP fault. Invoke
            ' raises that fault as SoapException, so nothing is returned.
            Dim results() As Object = Me.Invoke("GetFiles", New Object() {id})
            Return CType(results(0),FileDownload)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetLog", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetLog(ByVal site As String, ByVal id As Integer, ByVal file As String, ByVal region As String) As Boolean
            ' The four arguments must stay in parameter order, which is also the order of their
            ' elements in the request body.
            Dim results() As Object = Me.Invoke("SetLog", New Object() {site, id, file, region})
            ' A fault from the service raises SoapException from Invoke rather than returning
            ' False.
            Return CType(results(0),Boolean)
        End Function
    End Class
    
End Namespace
