Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

''' <summary>
''' Calls a SOAP web service over HTTP for version checks, license display, activation and checking,
''' update downloads and problem reports. Each remote operation is a synchronous method plus a
''' Begin/End asynchronous pair. Every request goes through the base class Invoke or BeginInvoke,
''' which serializes the arguments as document-literal wrapped XML and asks the overridden
''' GetWebRequest for the HttpWebRequest before sending. GetWebRequest reads the shared proxy
''' settings strSYSProxyServer, strSYSProxyAuthType, strSYSProxyDomain, strSYSProxyUser and
''' strSYSProxyPassword, and rewrites strSYSProxyServer in place, so these must be set before the
''' first call. Each reply comes back as an object array whose first element is cast to the declared
''' result type, for example ReaderVersion.
''' </summary>
<System.Web.Services.WebServiceBindingAttribute(Name:="MISALORServiceSoap", [Namespace]:="http://msdn.microsoft.com/vbasic/"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class MISALORService
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

    ''' <summary>
    ''' Only fixes the endpoint address. To reach another server, assign Url after construction and
    ''' before the first call.
    ''' </summary>
    Public Sub New()
        MyBase.New
        ' The base class reads Url each time it builds a request, so a later assignment takes
        ' effect on the next call.
        Me.Url = "http://www.reader-service.example/WebService2/WebService2.asmx"
    End Sub

    ''' <summary>
    ''' The base class calls this for every request, synchronous or asynchronous, before the SOAP
    ''' body is written, so the proxy settings applied here govern every web method below. With a
    ''' non-empty strSYSProxyServer it installs an explicit proxy with cached credentials. Otherwise
    ''' it keeps the proxy the base request already has and gives it the process user's default
    ''' credentials.
    ''' </summary>
    Protected Overrides Function GetWebRequest(ByVal uri As Uri) As System.Net.WebRequest
        ' Option Strict Off allows the WebRequest from the base to be assigned to HttpWebRequest
        ' without an explicit cast. The HTTP-specific KeepAlive and ProtocolVersion set further
        ' down need that type.
        Dim webRequest As System.Net.HttpWebRequest = MyBase.GetWebRequest(uri)
        ' An empty string means no explicit proxy is configured, and control goes to the Else
        ' branch.
        If strSYSProxyServer <> "" Then
            If InStr(LCase(strSYSProxyServer), "https://") = 0 Then
                strSYSProxyServer = Replace(strSYSProxyServer, "http://", "", 1, -1, Microsoft.VisualBasic.CompareMethod.Text)
                strSYSProxyServer = "http://" & strSYSProxyServer
            End If

            ' Holds the scheme name under which the proxy credential is registered in the
            ' credential cache.
            Dim wbAuthScheme As String
            ' One cache is declared per branch below, and only the one for the branch taken is
            ' created on a given call.
            Dim wcCreds As System.Net.CredentialCache
            Dim wcCredsD As System.Net.CredentialCache
            ' Starts empty, so a strSYSProxyAuthType outside 0 to 9 matches no Case and leaves the
            ' scheme empty.
            wbAuthScheme = ""
            ' Turns the numeric setting into a scheme name that serves as the lookup key in
            ' CredentialCache. The credential is offered only when the proxy's challenge uses that
            ' scheme. For example, setting 1 yields Basic and setting 3 yields Ntlm.
            Select Case strSYSProxyAuthType
                Case 0
                    wbAuthScheme = "Anonymous"
                Case 1
                    wbAuthScheme = "Basic"
                Case 2
                    wbAuthScheme = "Negotiate"
                Case 3
                    wbAuthScheme = "Ntlm"
                Case 4
                    wbAuthScheme = "Digest"
                Case 5
                    wbAuthScheme = "Sicily"
                Case 6
                    wbAuthScheme = "Dpa"
                Case 7
                    wbAuthScheme = "Msn"
                Case 8
                    wbAuthScheme = "External"
                Case 9
                    wbAuthScheme = "Kerberos"
            End Select

            ' A new WebProxy is built for each request and replaces the proxy the base request
            ' carried. The True argument sets BypassOnLocal, so requests to local addresses skip
            ' this proxy.
            webRequest.Proxy = New System.Net.WebProxy(strSYSProxyServer, True)
            ' A domain made only of blanks counts as no domain. The domain is trimmed before use,
            ' but the user name is not.
            If Trim(strSYSProxyDomain) <> "" Then
                wcCreds = New System.Net.CredentialCache
                wcCreds.Add(New System.Uri(strSYSProxyServer), wbAuthScheme, New System.Net.NetworkCredential(Trim(strSYSProxyDomain) & "\" & strSYSProxyUser, strSYSProxyPassword))
                ' Credentials go on the proxy just installed, not on the request, so they answer
                ' the proxy's challenge and not the web service's.
                webRequest.Proxy.Credentials = wcCreds
            Else
                ' Without a domain, strSYSProxyUser is used as it stands and is cached in the same
                ' way against the proxy address and scheme.
                wcCredsD = New System.Net.CredentialCache
                wcCredsD.Add(New System.Uri(strSYSProxyServer), wbAuthScheme, New System.Net.NetworkCredential(strSYSProxyUser, strSYSProxyPassword))
                webRequest.Proxy.Credentials = wcCredsD
            End If
            ' Applies only on the explicit-proxy path: the connection is not kept open for reuse
            ' after the call, and the request goes out as HTTP/1.0. The path without a proxy keeps
            ' the default settings for both.
            webRequest.KeepAlive = False
            webRequest.ProtocolVersion = System.Net.HttpVersion.Version10
        Else
            ' With no proxy configured, the proxy already on the base request gets the credentials
            ' of the account the process runs under. An authenticating default proxy can therefore
            ' be passed without a stored user or password.
            webRequest.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
        End If


        ' Returned as the same object, typed as WebRequest, and the base class then writes the
        ' SOAP envelope to it.
        Return webRequest

    End Function

    ''' <summary>
    ''' The attribute fixes the SOAPAction header and the request and response namespaces. Literal
    ''' with Wrapped places the arguments as child elements of one element named after the
    ''' operation, in parameter order. Renaming or reordering a parameter changes the XML sent, so
    ''' the signature has to keep matching what the service expects.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/CheckSoftware", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function CheckSoftware(ByVal intProgrammart As Short) As Double
        ' Invoke looks up this method's attribute data by the string name, which must therefore
        ' stay equal to the method's own name. It maps the array elements to parameters by
        ' position, blocks until the reply arrives, and throws on a SOAP fault or a transport
        ' error.
        Dim results() As Object = Me.Invoke("CheckSoftware", New Object() {intProgrammart})
        ' The reply carries one return value at index 0, already deserialized to Double before the
        ' CType.
        Return CType(results(0), Double)

    End Function

    ''' <summary>
    ''' Starts the same request without waiting. The returned IAsyncResult, or the one handed to the
    ''' callback, must be passed to EndCheckSoftware to obtain the value.
    ''' </summary>
    Public Function BeginCheckSoftware(ByVal intProgrammart As Short, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' asyncState is not sent to the server. It comes back as IAsyncResult.AsyncState, so a
        ' callback can recover the caller's context from it.
        Return Me.BeginInvoke("CheckSoftware", New Object() {intProgrammart}, callback, asyncState)

    End Function

    ''' <summary>
    ''' Blocks until the call started by BeginCheckSoftware finishes. Faults and network errors from
    ''' that call are thrown here, not from the Begin method.
    ''' </summary>
    Public Function EndCheckSoftware(ByVal asyncResult As System.IAsyncResult) As Double
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), Double)

    End Function

    ''' <summary>
    ''' Has the same message shape and single Short argument as CheckSoftware, but the reply element
    ''' is deserialized into ReaderVersion using the XML mapping declared on that class below.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/CheckReaderVersion", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function CheckReaderVersion(ByVal intProgrammart As Short) As ReaderVersion
        Dim results() As Object = Me.Invoke("CheckReaderVersion", New Object() {intProgrammart})
        ' For class results the CType only re-types the object the serializer already built; no
        ' conversion takes place.
        Return CType(results(0), ReaderVersion)

    End Function

    ''' <summary>
    ''' Sends the same one-element array as the synchronous form, so the server cannot tell the two
    ''' apart.
    ''' </summary>
    Public Function BeginCheckReaderVersion(ByVal intProgrammart As Short, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("CheckReaderVersion", New Object() {intProgrammart}, callback, asyncState)

    End Function

    ''' <summary>
    ''' Must receive the IAsyncResult returned by BeginCheckReaderVersion, and yields the same
    ''' ReaderVersion the synchronous call would.
    ''' </summary>
    Public Function EndCheckReaderVersion(ByVal asyncResult As System.IAsyncResult) As ReaderVersion
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), ReaderVersion)

    End Function

    ''' <summary>
    ''' Sends only strLizenzkey and returns LizenzWebDetail, the same result type that
    ''' AktivateLicense and ReAktivateLicense use.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/ShowLicense", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function ShowLicense(ByVal strLizenzkey As String) As LizenzWebDetail
        Dim results() As Object = Me.Invoke("ShowLicense", New Object() {strLizenzkey})
        Return CType(results(0), LizenzWebDetail)

    End Function

    Public Function BeginShowLicense(ByVal strLizenzkey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Builds the same single-string array as ShowLicense, then returns at once.
        Return Me.BeginInvoke("ShowLicense", New Object() {strLizenzkey}, callback, asyncState)

    End Function

    ''' <summary>
    ''' Errors raised by the ShowLicense operation on the server appear only when this method is
    ''' called.
    ''' </summary>
    Public Function EndShowLicense(ByVal asyncResult As System.IAsyncResult) As LizenzWebDetail
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), LizenzWebDetail)

    End Function

    ''' <summary>
    ''' Sends four strings in the order strKunde, strOrt, strLizenzkey, strRegistrierkey.
    ''' ReAktivateLicense below takes the identical list and result type, so only the operation name
    ''' and SOAPAction differ.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/AktivateLicense", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function AktivateLicense(ByVal strKunde As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String) As LizenzWebDetail
        ' The array order mirrors the parameter order because Invoke pairs array elements with
        ' parameters by position. Swapping two strings here would send each value under the
        ' other's element name.
        Dim results() As Object = Me.Invoke("AktivateLicense", New Object() {strKunde, strOrt, strLizenzkey, strRegistrierkey})
        Return CType(results(0), LizenzWebDetail)

    End Function

    Public Function BeginAktivateLicense(ByVal strKunde As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Has to build its array in the same order as the synchronous AktivateLicense, since both
        ' describe the same message.
        Return Me.BeginInvoke("AktivateLicense", New Object() {strKunde, strOrt, strLizenzkey, strRegistrierkey}, callback, asyncState)

    End Function

    Public Function EndAktivateLicense(ByVal asyncResult As System.IAsyncResult) As LizenzWebDetail
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), LizenzWebDetail)

    End Function

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/ReAktivateLicense", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function ReAktivateLicense(ByVal strKunde As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String) As LizenzWebDetail
        ' The operation string is the only thing that separates this message from
        ' AktivateLicense's. It must match this method's name for Invoke to find the attribute
        ' data.
        Dim results() As Object = Me.Invoke("ReAktivateLicense", New Object() {strKunde, strOrt, strLizenzkey, strRegistrierkey})
        Return CType(results(0), LizenzWebDetail)

    End Function

    Public Function BeginReAktivateLicense(ByVal strKunde As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("ReAktivateLicense", New Object() {strKunde, strOrt, strLizenzkey, strRegistrierkey}, callback, asyncState)

    End Function

    Public Function EndReAktivateLicense(ByVal asyncResult As System.IAsyncResult) As LizenzWebDetail
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), LizenzWebDetail)

    End Function

    ''' <summary>
    ''' The two Date values are serialized as XML dateTime values, which carry the time of day as
    ''' well as the date. The six strings follow in the listed order.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/CheckLizenz", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function CheckLizenz(ByVal datStichdatum As Date, ByVal datLetztesStichdatum As Date, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As CheckLizenzDetail
        ' Sends eight arguments in one array. BeginCheckLizenz below must build the same array in
        ' the same order.
        Dim results() As Object = Me.Invoke("CheckLizenz", New Object() {datStichdatum, datLetztesStichdatum, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey})
        Return CType(results(0), CheckLizenzDetail)

    End Function

    Public Function BeginCheckLizenz(ByVal datStichdatum As Date, ByVal datLetztesStichdatum As Date, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("CheckLizenz", New Object() {datStichdatum, datLetztesStichdatum, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey}, callback, asyncState)

    End Function

    Public Function EndCheckLizenz(ByVal asyncResult As System.IAsyncResult) As CheckLizenzDetail
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' The result is deserialized into CheckLizenzDetail before the cast.
        Return CType(results(0), CheckLizenzDetail)

    End Function

    ''' <summary>
    ''' Has the same four-string shape as AktivateLicense, but carries strAppLizenzkey and
    ''' strAppRegistrierkey and returns the distinct type AppLizenzWebDetail.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/AktivateAppLicense", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function AktivateAppLicense(ByVal strKunde As String, ByVal strOrt As String, ByVal strAppLizenzkey As String, ByVal strAppRegistrierkey As String) As AppLizenzWebDetail
        Dim results() As Object = Me.Invoke("AktivateAppLicense", New Object() {strKunde, strOrt, strAppLizenzkey, strAppRegistrierkey})
        Return CType(results(0), AppLizenzWebDetail)

    End Function

    Public Function BeginAktivateAppLicense(ByVal strKunde As String, ByVal strOrt As String, ByVal strAppLizenzkey As String, ByVal strAppRegistrierkey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("AktivateAppLicense", New Object() {strKunde, strOrt, strAppLizenzkey, strAppRegistrierkey}, callback, asyncState)

    End Function

    Public Function EndAktivateAppLicense(ByVal asyncResult As System.IAsyncResult) As AppLizenzWebDetail
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), AppLizenzWebDetail)

    End Function

    ''' <summary>
    ''' Adds strAppFreischaltkey as a fifth string and receives only a Boolean read from the reply's
    ''' single result element.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/DeAktivateAppLicense", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function DeAktivateAppLicense(ByVal strKunde As String, ByVal strOrt As String, ByVal strAppLizenzkey As String, ByVal strAppRegistrierkey As String, ByVal strAppFreischaltkey As String) As Boolean
        Dim results() As Object = Me.Invoke("DeAktivateAppLicense", New Object() {strKunde, strOrt, strAppLizenzkey, strAppRegistrierkey, strAppFreischaltkey})
        Return CType(results(0), Boolean)

    End Function

    Public Function BeginDeAktivateAppLicense(ByVal strKunde As String, ByVal strOrt As String, ByVal strAppLizenzkey As String, ByVal strAppRegistrierkey As String, ByVal strAppFreischaltkey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("DeAktivateAppLicense", New Object() {strKunde, strOrt, strAppLizenzkey, strAppRegistrierkey, strAppFreischaltkey}, callback, asyncState)

    End Function

    Public Function EndDeAktivateAppLicense(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' Unboxes the Boolean that EndInvoke returns as Object.
        Return CType(results(0), Boolean)

    End Function

    ''' <summary>
    ''' Unlike CheckLizenz, sends no dates, only six strings: strName, strOrt, strMachineID and the
    ''' three keys. The reply becomes a CheckAppLizenzDetail.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/CheckAppLizenz", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function CheckAppLizenz(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As CheckAppLizenzDetail
        Dim results() As Object = Me.Invoke("CheckAppLizenz", New Object() {strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey})
        Return CType(results(0), CheckAppLizenzDetail)

    End Function

    Public Function BeginCheckAppLizenz(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("CheckAppLizenz", New Object() {strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey}, callback, asyncState)

    End Function

    Public Function EndCheckAppLizenz(ByVal asyncResult As System.IAsyncResult) As CheckAppLizenzDetail
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), CheckAppLizenzDetail)

    End Function

    ''' <summary>
    ''' The DataSet argument is serialized as XML together with its schema, so its tables and rows
    ''' travel with the six identifying strings. A large DataSet makes a correspondingly large
    ''' request.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/UpdateStart", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function UpdateStart(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal dsClientDaten As System.Data.DataSet) As UpdateWebBegin
        ' dsClientDaten is the last array element, matching its position in the parameter list.
        Dim results() As Object = Me.Invoke("UpdateStart", New Object() {strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, dsClientDaten})
        Return CType(results(0), UpdateWebBegin)

    End Function

    Public Function BeginUpdateStart(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal dsClientDaten As System.Data.DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("UpdateStart", New Object() {strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, dsClientDaten}, callback, asyncState)

    End Function

    Public Function EndUpdateStart(ByVal asyncResult As System.IAsyncResult) As UpdateWebBegin
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), UpdateWebBegin)

    End Function

    ''' <summary>
    ''' Sends the same six identifying strings as CheckAppLizenz, without a DataSet, and gets an
    ''' UpdateWebDetail back.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/UpdateProduktgruppenDaten", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function UpdateProduktgruppenDaten(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As UpdateWebDetail
        Dim results() As Object = Me.Invoke("UpdateProduktgruppenDaten", New Object() {strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey})
        Return CType(results(0), UpdateWebDetail)

    End Function

    Public Function BeginUpdateProduktgruppenDaten(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("UpdateProduktgruppenDaten", New Object() {strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey}, callback, asyncState)

    End Function

    Public Function EndUpdateProduktgruppenDaten(ByVal asyncResult As System.IAsyncResult) As UpdateWebDetail
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), UpdateWebDetail)

    End Function

    ''' <summary>
    ''' Shares UpdateWebDetail with UpdateProduktgruppenDaten but puts strIDProduktgruppe before the
    ''' six identifying strings, in both the signature and the array.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/UpdateServerDaten", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function UpdateServerDaten(ByVal strIDProduktgruppe As String, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As UpdateWebDetail
        Dim results() As Object = Me.Invoke("UpdateServerDaten", New Object() {strIDProduktgruppe, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey})
        Return CType(results(0), UpdateWebDetail)

    End Function

    Public Function BeginUpdateServerDaten(ByVal strIDProduktgruppe As String, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("UpdateServerDaten", New Object() {strIDProduktgruppe, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey}, callback, asyncState)

    End Function

    Public Function EndUpdateServerDaten(ByVal asyncResult As System.IAsyncResult) As UpdateWebDetail
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), UpdateWebDetail)

    End Function

    ''' <summary>
    ''' Takes exactly the same eight strings as UpdateGetFile, with strDatatableName and
    ''' strIDFilename first. The two differ only in operation name and result type,
    ''' UpdateWebFileDaten versus UpdateWebFileDetail.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/UpdateGetFileDaten", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function UpdateGetFileDaten(ByVal strDatatableName As String, ByVal strIDFilename As String, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As UpdateWebFileDaten
        Dim results() As Object = Me.Invoke("UpdateGetFileDaten", New Object() {strDatatableName, strIDFilename, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey})
        Return CType(results(0), UpdateWebFileDaten)

    End Function

    Public Function BeginUpdateGetFileDaten(ByVal strDatatableName As String, ByVal strIDFilename As String, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("UpdateGetFileDaten", New Object() {strDatatableName, strIDFilename, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey}, callback, asyncState)

    End Function

    Public Function EndUpdateGetFileDaten(ByVal asyncResult As System.IAsyncResult) As UpdateWebFileDaten
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), UpdateWebFileDaten)

    End Function

    ''' <summary>
    ''' The result is deserialized as UpdateWebFileDetail, a type distinct from UpdateGetFileDaten's
    ''' result even though the arguments are identical.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/UpdateGetFile", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function UpdateGetFile(ByVal strDatatableName As String, ByVal strIDFilename As String, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As UpdateWebFileDetail
        Dim results() As Object = Me.Invoke("UpdateGetFile", New Object() {strDatatableName, strIDFilename, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey})
        Return CType(results(0), UpdateWebFileDetail)

    End Function

    Public Function BeginUpdateGetFile(ByVal strDatatableName As String, ByVal strIDFilename As String, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("UpdateGetFile", New Object() {strDatatableName, strIDFilename, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey}, callback, asyncState)

    End Function

    Public Function EndUpdateGetFile(ByVal asyncResult As System.IAsyncResult) As UpdateWebFileDetail
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), UpdateWebFileDetail)

    End Function

    ''' <summary>
    ''' Unlike the other update operations, sends only strIDFilename, with none of the identifying
    ''' or key strings.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/UpdateGetFileIndex", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function UpdateGetFileIndex(ByVal strIDFilename As String) As UpdateWebFileIndexDetail
        Dim results() As Object = Me.Invoke("UpdateGetFileIndex", New Object() {strIDFilename})
        Return CType(results(0), UpdateWebFileIndexDetail)

    End Function

    Public Function BeginUpdateGetFileIndex(ByVal strIDFilename As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("UpdateGetFileIndex", New Object() {strIDFilename}, callback, asyncState)

    End Function

    Public Function EndUpdateGetFileIndex(ByVal asyncResult As System.IAsyncResult) As UpdateWebFileIndexDetail
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), UpdateWebFileIndexDetail)

    End Function

    ''' <summary>
    ''' Has the same parameter list as UpdateStart, DataSet included, and the same UpdateWebBegin
    ''' result type, so callers can process both replies the same way.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://msdn.microsoft.com/vbasic/AppProblemMeldung", RequestNamespace:="http://msdn.microsoft.com/vbasic/", ResponseNamespace:="http://msdn.microsoft.com/vbasic/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function AppProblemMeldung(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal dsClientDaten As System.Data.DataSet) As UpdateWebBegin
        Dim results() As Object = Me.Invoke("AppProblemMeldung", New Object() {strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, dsClientDaten})
        Return CType(results(0), UpdateWebBegin)

    End Function

    Public Function BeginAppProblemMeldung(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal dsClientDaten As System.Data.DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Like UpdateStart, the serialized DataSet adds to the request size, which matters most on
        ' the asynchronous path when many calls are in flight.
        Return Me.BeginInvoke("AppProblemMeldung", New Object() {strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, dsClientDaten}, callback, asyncState)

    End Function

    Public Function EndAppProblemMeldung(ByVal asyncResult As System.IAsyncResult) As UpdateWebBegin
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), UpdateWebBegin)

    End Function

End Class

''' <summary>
''' A plain data class filled by the XML serializer from the CheckReaderVersion reply. The attribute
''' places it in the service namespace, and each public field maps to a child element of the same
''' name, so renaming a field changes which element is read.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://msdn.microsoft.com/vbasic/")> _
Public Class ReaderVersion

    ''' <summary>
    ''' Each string field stays Nothing when its element is missing from the reply, because the
    ''' serializer assigns only elements it finds.
    ''' </summary>
    Public strMeldung As String

    Public strVersion As String

    Public strPfad As String

    ''' <summary>
    ''' Declared Long, so the serializer expects a whole number for this element, and a value with a
    ''' fractional part makes deserialization of the reply fail.
    ''' </summary>
    Public dblFileSize As Long
End Class
