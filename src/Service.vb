' Calls a remote SOAP web service over HTTP, with each remote operation offered as a blocking
' method and as a Begin/End pair for asynchronous use. Every call goes through the base class. The
' arguments are packed into an object array and serialized into a document-literal SOAP request
' sent to Url. The first element of the returned array is then cast to the method's return type.
' The constructor sets Url before any call, so requests go to the default endpoint or to the one
' named by the environment variable, unless a caller changes Url afterwards.
Imports Microsoft.VisualBasic
Imports System

''' <summary>
''' The debugger steps over every member of this class. The binding name and namespace given here
''' are what the serializer uses for the SOAP binding and its default XML namespace.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://service.codelibrary.example/")> _
Public Class Service
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

    ''' <summary>
    ''' The base constructor runs first so that the protocol's defaults exist before Url is
    ''' assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' This is the default endpoint. An unset variable comes back as Nothing, which VB string
        ' comparison treats as equal to "", so this address is kept both when the variable is
        ' missing and when it is empty.
        Me.Url = "http://service.codelibrary.example/vault.asmx"
        ' The SCRIPTVAULT_URL setting, when set, points the client at another service.
        If Environment.GetEnvironmentVariable("SCRIPTVAULT_URL") <> "" Then Me.Url = Environment.GetEnvironmentVariable("SCRIPTVAULT_URL")
    End Sub

    ''' <summary>
    ''' Document/literal, wrapped: the request body is one element named after the operation in this
    ''' namespace, holding one child element per parameter, and the response is unwrapped the same
    ''' way.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.codelibrary.example/Search", RequestNamespace:="http://service.codelibrary.example/", ResponseNamespace:="http://service.codelibrary.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function Search(ByVal strKeywords As String) As String
        ' The string passed to Invoke must match this method's name, because the base class finds
        ' the SOAP attributes and parameter names by looking up the method with that name.
        ' Renaming one without the other breaks the call. Invoke blocks until the response arrives
        ' and throws a SoapException if the service returns a fault.
        Dim results() As Object = Me.Invoke("Search", New Object() {strKeywords})
        ' results holds the return value first, followed by any out parameters; this operation has
        ' none, so only index 0 is read.
        Return CType(results(0), String)
    End Function

    ''' <summary>
    ''' Starts the call and returns at once. The callback, if given, runs when the response arrives,
    ''' and asyncState comes back through the IAsyncResult. The name "Search" ties this call to the
    ''' attributed Search method, which carries the SOAP metadata this method lacks.
    ''' </summary>
    Public Function BeginSearch(ByVal strKeywords As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("Search", New Object() {strKeywords}, callback, asyncState)
    End Function

    ''' <summary>
    ''' Blocks until the call begun by BeginSearch completes, and rethrows any fault or transport
    ''' error from that call here rather than in the callback.
    ''' </summary>
    Public Function EndSearch(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), String)
    End Function

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.codelibrary.example/GetItem", RequestNamespace:="http://service.codelibrary.example/", ResponseNamespace:="http://service.codelibrary.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function GetItem(ByVal intID As Integer) As System.Xml.XmlNode
        ' The response element is handed back as an XmlNode rather than mapped to a typed object,
        ' so the caller reads the item's fields from the XML directly.
        Dim results() As Object = Me.Invoke("GetItem", New Object() {intID})
        Return CType(results(0), System.Xml.XmlNode)
    End Function

    Public Function BeginGetItem(ByVal intID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetItem", New Object() {intID}, callback, asyncState)
    End Function

    ''' <summary>
    ''' Applies the same unpacking as GetItem once the asynchronous call has finished.
    ''' </summary>
    Public Function EndGetItem(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), System.Xml.XmlNode)
    End Function

    ''' <summary>
    ''' The base64Binary data type makes the serializer carry the returned bytes as base64 text
    ''' inside the response element, decoded back to a byte array before Invoke returns.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.codelibrary.example/GetItemZIPFile", RequestNamespace:="http://service.codelibrary.example/", ResponseNamespace:="http://service.codelibrary.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function GetItemZIPFile(ByVal intID As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
        Dim results() As Object = Me.Invoke("GetItemZIPFile", New Object() {intID})
        Return CType(results(0), Byte())
    End Function

    Public Function BeginGetItemZIPFile(ByVal intID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetItemZIPFile", New Object() {intID}, callback, asyncState)
    End Function

    Public Function EndGetItemZIPFile(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), Byte())
    End Function

    ''' <summary>
    ''' The node is placed into the request as the content of the xmlItemData element, so its
    ''' structure is whatever the caller built.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.codelibrary.example/SubmitItem", RequestNamespace:="http://service.codelibrary.example/", ResponseNamespace:="http://service.codelibrary.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SubmitItem(ByVal xmlItemData As System.Xml.XmlNode) As Integer
        Dim results() As Object = Me.Invoke("SubmitItem", New Object() {xmlItemData})
        Return CType(results(0), Integer)
    End Function

    Public Function BeginSubmitItem(ByVal xmlItemData As System.Xml.XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("SubmitItem", New Object() {xmlItemData}, callback, asyncState)
    End Function

    Public Function EndSubmitItem(ByVal asyncResult As System.IAsyncResult) As Integer
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), Integer)
    End Function

    ''' <summary>
    ''' Both arguments travel in one wrapped request in the order given, intID then Content, and
    ''' Content is sent as base64 text.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.codelibrary.example/UploadZIPFile", RequestNamespace:="http://service.codelibrary.example/", ResponseNamespace:="http://service.codelibrary.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Sub UploadZIPFile(ByVal intID As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Content() As Byte)
        ' The operation has no return value, so the array from Invoke is discarded; faults still
        ' surface as exceptions from this call.
        Me.Invoke("UploadZIPFile", New Object() {intID, Content})
    End Sub

    Public Function BeginUploadZIPFile(ByVal intID As Integer, ByVal Content() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("UploadZIPFile", New Object() {intID, Content}, callback, asyncState)
    End Function

    ''' <summary>
    ''' Still needed after BeginUploadZIPFile even though nothing is returned, because it is the
    ''' only point where a failed upload surfaces as an exception.
    ''' </summary>
    Public Sub EndUploadZIPFile(ByVal asyncResult As System.IAsyncResult)
        Me.EndInvoke(asyncResult)
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.codelibrary.example/GetCategories", RequestNamespace:="http://service.codelibrary.example/", ResponseNamespace:="http://service.codelibrary.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function GetCategories() As String()
        ' New Object(-1) {} is a zero-length array, since a VB array bound gives the upper index.
        ' The operation takes no parameters, so the request element is empty.
        Dim results() As Object = Me.Invoke("GetCategories", New Object(-1) {})
        Return CType(results(0), String())
    End Function

    Public Function BeginGetCategories(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetCategories", New Object(-1) {}, callback, asyncState)
    End Function

    ''' <summary>
    ''' The array deserialized from the response is cast back to String() here.
    ''' </summary>
    Public Function EndGetCategories(ByVal asyncResult As System.IAsyncResult) As String()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), String())
    End Function

    ''' <summary>
    ''' The client's version string is sent unchanged, and the Boolean reply is returned as is; this
    ''' method does no version comparison of its own.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.codelibrary.example/NeedsUpgrade", RequestNamespace:="http://service.codelibrary.example/", ResponseNamespace:="http://service.codelibrary.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function NeedsUpgrade(ByVal strMyVersion As String) As Boolean
        Dim results() As Object = Me.Invoke("NeedsUpgrade", New Object() {strMyVersion})
        Return CType(results(0), Boolean)
    End Function

    Public Function BeginNeedsUpgrade(ByVal strMyVersion As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("NeedsUpgrade", New Object() {strMyVersion}, callback, asyncState)
    End Function

    Public Function EndNeedsUpgrade(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), Boolean)
    End Function

    ''' <summary>
    ''' Takes no arguments and returns the service's string unchanged, without checking that it
    ''' forms a valid URL.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.codelibrary.example/GetDownloadURL", RequestNamespace:="http://service.codelibrary.example/", ResponseNamespace:="http://service.codelibrary.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function GetDownloadURL() As String
        Dim results() As Object = Me.Invoke("GetDownloadURL", New Object(-1) {})
        Return CType(results(0), String)
    End Function

    Public Function BeginGetDownloadURL(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetDownloadURL", New Object(-1) {}, callback, asyncState)
    End Function

    Public Function EndGetDownloadURL(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), String)
    End Function

    ''' <summary>
    ''' The returned bytes arrive as base64 text and are decoded to a byte array before this method
    ''' returns.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.codelibrary.example/GetBanner", RequestNamespace:="http://service.codelibrary.example/", ResponseNamespace:="http://service.codelibrary.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function GetBanner() As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
        Dim results() As Object = Me.Invoke("GetBanner", New Object(-1) {})
        Return CType(results(0), Byte())
    End Function

    Public Function BeginGetBanner(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetBanner", New Object(-1) {}, callback, asyncState)
    End Function

    ''' <summary>
    ''' Blocks until the BeginGetBanner call finishes and returns the decoded bytes from results(0).
    ''' </summary>
    Public Function EndGetBanner(ByVal asyncResult As System.IAsyncResult) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), Byte())
    End Function

    ''' <summary>
    ''' Follows the same zero-argument pattern as GetCategories, returning the service's Integer
    ''' unboxed from results(0).
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.codelibrary.example/GetNewestScriptID", RequestNamespace:="http://service.codelibrary.example/", ResponseNamespace:="http://service.codelibrary.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function GetNewestScriptID() As Integer
        Dim results() As Object = Me.Invoke("GetNewestScriptID", New Object(-1) {})
        Return CType(results(0), Integer)
    End Function

    Public Function BeginGetNewestScriptID(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetNewestScriptID", New Object(-1) {}, callback, asyncState)
    End Function

    ''' <summary>
    ''' Must be called once for each BeginGetNewestScriptID result; it blocks until that call
    ''' finishes and rethrows its faults.
    ''' </summary>
    Public Function EndGetNewestScriptID(ByVal asyncResult As System.IAsyncResult) As Integer
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), Integer)
    End Function
End Class
