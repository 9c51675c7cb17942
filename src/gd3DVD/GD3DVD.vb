' Provides a SOAP client for a remote web service as one class derived from
' SoapHttpClientProtocol. Each remote operation gets three members: a synchronous method that
' carries the SOAP attributes, and a Begin/End pair that passes the same operation name to
' BeginInvoke and EndInvoke. Because the base class looks up serialization metadata by that name,
' the pair reuses the synchronous method's attributes. Every call also reads the public
' AuthHeaderValue field and sends it as a SOAP header. The constructor fixes the endpoint, and
' each method casts the first element of the object array the base class returns to its declared
' type.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace gd3DVD
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over every member of the class, so stepping into
    ''' one of these wrappers lands in the caller again. DesignerCategory("code") keeps design tools
    ''' from opening the class in a visual designer. WebServiceBindingAttribute names the binding
    ''' and namespace that every operation below belongs to.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="GD3DVDSoap", [Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class GD3DVD
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Every call on this instance shares this field. Each synchronous method's
        ''' SoapHeaderAttribute names it by string, and the framework reads it through reflection
        ''' when the call is made, so renaming the field without changing those strings breaks the
        ''' calls. Assign it before the first call. Concurrent calls on one instance all send
        ''' whatever value the field holds at that moment.
        ''' </summary>
        Public AuthHeaderValue As AuthHeader
        
        ''' <summary>
        ''' Configuration is read once, at construction. Nothing rereads the key afterwards, so
        ''' changing appSettings later does not reach an instance that already exists.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The endpoint is taken from the calling program's appSettings under this class's full
            ' name, else the literal below, but Url stays writable, so a caller may point this
            ' proxy at another host after construction. The SOAPAction strings and namespaces in
            ' the attributes do not follow such a change.
            Dim urlSetting As String = System.Configuration.ConfigurationManager.AppSettings("DVDIDMod.gd3DVD.GD3DVD")
            ' Only a missing key falls through to the built-in address. A key that is present wins
            ' whatever its value, and that value is not checked here.
            If (Not (urlSetting) Is Nothing) Then
                Me.Url = urlSetting
            Else
                Me.Url = "https://gdwebservice.getdigitaldata.com/GD3DVD.asmx"
            End If
        End Sub
        
        ''' <summary>
        ''' The attributes on each synchronous method also govern its Begin/End pair, because
        ''' BeginInvoke finds metadata by the operation-name string rather than by the calling
        ''' method. Literal use with Wrapped parameters writes the arguments as child elements of
        ''' one element named after the operation, in the request namespace. Each child is named
        ''' after its parameter, so renaming a parameter here changes the XML the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/InsertDVD", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertDVD(ByVal dvd As DVDMeta, ByVal DVDidLong As DVDIDLong, ByVal GD3id As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal DVDTocStructure() As Byte) As String
            ' Invoke blocks until the response arrives. It maps the array positionally onto this
            ' method's parameters and throws, rather than returning, on a SOAP fault or a
            ' transport error. The XmlElementAttribute on DVDTocStructure makes the bytes travel
            ' as base64 text.
            Dim results() As Object = Me.Invoke("InsertDVD", New Object() {dvd, DVDidLong, GD3id, DVDTocStructure})
            ' Index 0 holds the operation's return value. Any out or ref parameters would follow
            ' it, and none are declared here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' No attributes are needed here, because the string "InsertDVD" ties this call to the
        ''' synchronous method's metadata, including the base64 mapping of DVDTocStructure. The
        ''' string and the argument order must stay identical to those in InsertDVD. The callback
        ''' runs when the response is complete, and asyncState comes back to it through
        ''' IAsyncResult.AsyncState.
        ''' </summary>
        Public Function BeginInsertDVD(ByVal dvd As DVDMeta, ByVal DVDidLong As DVDIDLong, ByVal GD3id As String, ByVal DVDTocStructure() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("InsertDVD", New Object() {dvd, DVDidLong, GD3id, DVDTocStructure}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Pass the IAsyncResult returned by BeginInsertDVD on this same instance. If the call is
        ''' still running, this waits for it, and any fault is rethrown here rather than inside the
        ''' callback, so error handling belongs around this call.
        ''' </summary>
        Public Function EndInsertDVD(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' UPC is declared as a String, so the value reaches the wire exactly as the caller formats
        ''' it. Leading zeros, for example, are kept, whereas an Integer parameter would drop them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/RetrieveDVDCodebyUPC", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetrieveDVDCodebyUPC(ByVal UPC As String) As Integer
            Dim results() As Object = Me.Invoke("RetrieveDVDCodebyUPC", New Object() {UPC})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Completion is collected only through EndRetrieveDVDCodebyUPC; until that is called, the
        ''' result and any fault stay inside the IAsyncResult.
        ''' </summary>
        Public Function BeginRetrieveDVDCodebyUPC(ByVal UPC As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RetrieveDVDCodebyUPC", New Object() {UPC}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' The unboxing to Integer happens only after EndInvoke has waited for and checked the
        ''' response.
        ''' </summary>
        Public Function EndRetrieveDVDCodebyUPC(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Both arguments are Integers, sent in the order DVDCode, DiscID. Swapping them in the
        ''' array would still compile and still type-check, but each value would arrive under the
        ''' other's element name: DVDCode 5 with DiscID 2 would reach the server as DVDCode 2 with
        ''' DiscID 5.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/RetrieveDVDMetaByDiscID", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetrieveDVDMetaByDiscID(ByVal DVDCode As Integer, ByVal DiscID As Integer) As DVDMeta
            Dim results() As Object = Me.Invoke("RetrieveDVDMetaByDiscID", New Object() {DVDCode, DiscID})
            ' XmlSerializer builds the DVDMeta result from the response. Elements in the response
            ' that the class does not map are skipped rather than raising an error.
            Return CType(results(0),DVDMeta)
        End Function
        
        Public Function BeginRetrieveDVDMetaByDiscID(ByVal DVDCode As Integer, ByVal DiscID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Keeps the same DVDCode, DiscID order as the synchronous call, since both reach the
            ' one parameter list through the operation name.
            Return Me.BeginInvoke("RetrieveDVDMetaByDiscID", New Object() {DVDCode, DiscID}, callback, asyncState)
        End Function
        
        Public Function EndRetrieveDVDMetaByDiscID(ByVal asyncResult As System.IAsyncResult) As DVDMeta
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMeta)
        End Function
        
        ''' <summary>
        ''' Differs from RetrieveDVDMetaByDiscID only in taking DVDCode alone and in its operation
        ''' name; both return DVDMeta, so callers can hold either result in the same variable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/RetrieveDVDMetaByDVDCode", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetrieveDVDMetaByDVDCode(ByVal DVDCode As Integer) As DVDMeta
            Dim results() As Object = Me.Invoke("RetrieveDVDMetaByDVDCode", New Object() {DVDCode})
            Return CType(results(0),DVDMeta)
        End Function
        
        Public Function BeginRetrieveDVDMetaByDVDCode(ByVal DVDCode As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RetrieveDVDMetaByDVDCode", New Object() {DVDCode}, callback, asyncState)
        End Function
        
        Public Function EndRetrieveDVDMetaByDVDCode(ByVal asyncResult As System.IAsyncResult) As DVDMeta
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMeta)
        End Function
        
        ''' <summary>
        ''' CRC64ID is sent as a String, so its formatting, such as letter case or padding, is
        ''' exactly what the caller supplies. Nothing on this side normalises it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/RetrieveDVDMetaByCRC64ID", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetrieveDVDMetaByCRC64ID(ByVal CRC64ID As String) As DVDMeta
            Dim results() As Object = Me.Invoke("RetrieveDVDMetaByCRC64ID", New Object() {CRC64ID})
            Return CType(results(0),DVDMeta)
        End Function
        
        Public Function BeginRetrieveDVDMetaByCRC64ID(ByVal CRC64ID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RetrieveDVDMetaByCRC64ID", New Object() {CRC64ID}, callback, asyncState)
        End Function
        
        Public Function EndRetrieveDVDMetaByCRC64ID(ByVal asyncResult As System.IAsyncResult) As DVDMeta
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMeta)
        End Function
        
        ''' <summary>
        ''' The input is a single XML document held in a String. The serializer writes it as text
        ''' content inside the envelope, so characters such as &lt; are escaped as entities on the
        ''' wire, and the server receives the same string the caller passed, not nested elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_DVDIDLong_XML", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchDVDID_DVDIDLong_XML(ByVal dvdidLongXML As String) As DVDMatching
            Dim results() As Object = Me.Invoke("MatchDVDID_DVDIDLong_XML", New Object() {dvdidLongXML})
            Return CType(results(0),DVDMatching)
        End Function
        
        Public Function BeginMatchDVDID_DVDIDLong_XML(ByVal dvdidLongXML As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_DVDIDLong_XML", New Object() {dvdidLongXML}, callback, asyncState)
        End Function
        
        Public Function EndMatchDVDID_DVDIDLong_XML(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function
        
        ''' <summary>
        ''' Here the byte array is the first parameter, whereas in InsertDVD it is the last; each
        ''' wrapper's array follows its own signature. The base64 mapping grows the payload by about
        ''' a third, so a 3-byte array is sent as 4 characters and a 4-byte array as 8, including
        ''' padding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_DVDIDLong", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchDVDID_DVDIDLong(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal dvdidLongbytes() As Byte, ByVal GD3id As String) As DVDMatching
            Dim results() As Object = Me.Invoke("MatchDVDID_DVDIDLong", New Object() {dvdidLongbytes, GD3id})
            Return CType(results(0),DVDMatching)
        End Function
        
        Public Function BeginMatchDVDID_DVDIDLong(ByVal dvdidLongbytes() As Byte, ByVal GD3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_DVDIDLong", New Object() {dvdidLongbytes, GD3id}, callback, asyncState)
        End Function
        
        Public Function EndMatchDVDID_DVDIDLong(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function
        
        ''' <summary>
        ''' CType passes Nothing through unchanged for a String. If the response carries no value,
        ''' the caller receives Nothing rather than an exception, so callers should check before
        ''' using the result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/RetrieveDxID_GD3ID", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetrieveDxID_GD3ID(ByVal GD3id As String) As String
            Dim results() As Object = Me.Invoke("RetrieveDxID_GD3ID", New Object() {GD3id})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginRetrieveDxID_GD3ID(ByVal GD3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RetrieveDxID_GD3ID", New Object() {GD3id}, callback, asyncState)
        End Function
        
        Public Function EndRetrieveDxID_GD3ID(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Only DVDTocStructure carries the base64Binary mapping; the strings on either side of it
        ''' go out as plain text. The array order CRC64ID, DVDTocStructure, DVDName must match this
        ''' signature, or values land under the wrong element names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_CRC64", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchDVDID_CRC64(ByVal CRC64ID As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal DVDTocStructure() As Byte, ByVal DVDName As String) As DVDMatching
            Dim results() As Object = Me.Invoke("MatchDVDID_CRC64", New Object() {CRC64ID, DVDTocStructure, DVDName})
            Return CType(results(0),DVDMatching)
        End Function
        
        Public Function BeginMatchDVDID_CRC64(ByVal CRC64ID As String, ByVal DVDTocStructure() As Byte, ByVal DVDName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_CRC64", New Object() {CRC64ID, DVDTocStructure, DVDName}, callback, asyncState)
        End Function
        
        Public Function EndMatchDVDID_CRC64(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function
        
        ''' <summary>
        ''' Takes the same DVDIDLong, GD3id and byte-array inputs as InsertDVD, without the DVDMeta,
        ''' but returns DVDMatching instead of a String. The DVDIDLong object is serialized as a
        ''' nested element named after its parameter, DVD.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_DVDIDLongNET", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchDVDID_DVDIDLongNET(ByVal DVD As DVDIDLong, ByVal GD3id As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal DVDTocStructure() As Byte) As DVDMatching
            Dim results() As Object = Me.Invoke("MatchDVDID_DVDIDLongNET", New Object() {DVD, GD3id, DVDTocStructure})
            Return CType(results(0),DVDMatching)
        End Function
        
        Public Function BeginMatchDVDID_DVDIDLongNET(ByVal DVD As DVDIDLong, ByVal GD3id As String, ByVal DVDTocStructure() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_DVDIDLongNET", New Object() {DVD, GD3id, DVDTocStructure}, callback, asyncState)
        End Function
        
        Public Function EndMatchDVDID_DVDIDLongNET(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function
        
        ''' <summary>
        ''' Has the same signature and return type as MatchDVDID_GD3ID_Bluray; only the operation
        ''' name and SOAPAction differ. Calling the wrong one therefore compiles and runs, and
        ''' returns the other operation's answer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_GD3ID", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchDVDID_GD3ID(ByVal GD3id As String) As DVDMatching
            Dim results() As Object = Me.Invoke("MatchDVDID_GD3ID", New Object() {GD3id})
            Return CType(results(0),DVDMatching)
        End Function
        
        Public Function BeginMatchDVDID_GD3ID(ByVal GD3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_GD3ID", New Object() {GD3id}, callback, asyncState)
        End Function
        
        Public Function EndMatchDVDID_GD3ID(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function
        
        ''' <summary>
        ''' The single String argument goes out as element text under the parameter name VToc. Its
        ''' content is neither parsed nor checked on this side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_vToc", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchDVDID_vToc(ByVal VToc As String) As DVDMatching
            Dim results() As Object = Me.Invoke("MatchDVDID_vToc", New Object() {VToc})
            Return CType(results(0),DVDMatching)
        End Function
        
        Public Function BeginMatchDVDID_vToc(ByVal VToc As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_vToc", New Object() {VToc}, callback, asyncState)
        End Function
        
        Public Function EndMatchDVDID_vToc(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function
        
        ''' <summary>
        ''' Paired with MatchDVDID_GD3ID; the Begin and End methods below must keep the "_Bluray"
        ''' suffix in their operation string, or they reach the other operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_GD3ID_Bluray", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchDVDID_GD3ID_Bluray(ByVal GD3id As String) As DVDMatching
            Dim results() As Object = Me.Invoke("MatchDVDID_GD3ID_Bluray", New Object() {GD3id})
            Return CType(results(0),DVDMatching)
        End Function
        
        Public Function BeginMatchDVDID_GD3ID_Bluray(ByVal GD3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_GD3ID_Bluray", New Object() {GD3id}, callback, asyncState)
        End Function
        
        Public Function EndMatchDVDID_GD3ID_Bluray(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function
        
        ''' <summary>
        ''' Has the same arguments and return type as TitleSearch; on the wire the two differ only
        ''' by operation name. Switching a caller from one to the other therefore needs no other
        ''' change, but it also gets no compile-time signal if the wrong one is used.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/TitleSearch_Depricated09082008", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TitleSearch_Depricated09082008(ByVal Title As String, ByVal Region As Integer) As DVDMatching
            Dim results() As Object = Me.Invoke("TitleSearch_Depricated09082008", New Object() {Title, Region})
            Return CType(results(0),DVDMatching)
        End Function
        
        Public Function BeginTitleSearch_Depricated09082008(ByVal Title As String, ByVal Region As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("TitleSearch_Depricated09082008", New Object() {Title, Region}, callback, asyncState)
        End Function
        
        Public Function EndTitleSearch_Depricated09082008(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function
        
        ''' <summary>
        ''' Region is sent as an Integer with no range check here, so any value, including 0 or a
        ''' negative number, reaches the server as given.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/TitleSearch", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TitleSearch(ByVal Title As String, ByVal Region As Integer) As DVDMatching
            Dim results() As Object = Me.Invoke("TitleSearch", New Object() {Title, Region})
            Return CType(results(0),DVDMatching)
        End Function
        
        Public Function BeginTitleSearch(ByVal Title As String, ByVal Region As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("TitleSearch", New Object() {Title, Region}, callback, asyncState)
        End Function
        
        Public Function EndTitleSearch(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function
        
        ''' <summary>
        ''' A Sub because the operation declares no return value. Invoke's result array is
        ''' discarded, yet the call still waits for the response and still throws on a fault, so
        ''' returning from this Sub means the server answered without error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/CheckBDVolume", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub CheckBDVolume(ByVal GD3ID As String, ByVal VolumeName As String)
            Me.Invoke("CheckBDVolume", New Object() {GD3ID, VolumeName})
        End Sub
        
        Public Function BeginCheckBDVolume(ByVal GD3ID As String, ByVal VolumeName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckBDVolume", New Object() {GD3ID, VolumeName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Has no result to return, but it must still be called to finish the call and to surface
        ''' any fault raised by the server.
        ''' </summary>
        Public Sub EndCheckBDVolume(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Both CheckBDFiles and CheckIFOFiles take only the GD3ID string and return an Integer.
        ''' The number is passed through from the response unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/CheckBDFiles", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckBDFiles(ByVal GD3ID As String) As Integer
            Dim results() As Object = Me.Invoke("CheckBDFiles", New Object() {GD3ID})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginCheckBDFiles(ByVal GD3ID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckBDFiles", New Object() {GD3ID}, callback, asyncState)
        End Function
        
        Public Function EndCheckBDFiles(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' The argument order is bdfiles, then gd3id, the reverse of CheckBDFiles, where the id
        ''' comes first. Both are Strings, so swapping them compiles and sends each value under the
        ''' other's element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/UpdateBDFiles", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateBDFiles(ByVal bdfiles As String, ByVal gd3id As String) As Boolean
            Dim results() As Object = Me.Invoke("UpdateBDFiles", New Object() {bdfiles, gd3id})
            ' results(0) holds the Boolean from the response's boolean element. CType only unboxes
            ' it; nothing here interprets True or False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginUpdateBDFiles(ByVal bdfiles As String, ByVal gd3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateBDFiles", New Object() {bdfiles, gd3id}, callback, asyncState)
        End Function
        
        Public Function EndUpdateBDFiles(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/CheckIFOFiles", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckIFOFiles(ByVal GD3ID As String) As Integer
            Dim results() As Object = Me.Invoke("CheckIFOFiles", New Object() {GD3ID})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginCheckIFOFiles(ByVal GD3ID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckIFOFiles", New Object() {GD3ID}, callback, asyncState)
        End Function
        
        Public Function EndCheckIFOFiles(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Mirrors UpdateBDFiles, with the same order: file data first, id second. A change to one
        ''' pair's argument order does not carry over to the other.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/UpdateIFOFiles", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateIFOFiles(ByVal ifofiles As String, ByVal gd3id As String) As Boolean
            Dim results() As Object = Me.Invoke("UpdateIFOFiles", New Object() {ifofiles, gd3id})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginUpdateIFOFiles(ByVal ifofiles As String, ByVal gd3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateIFOFiles", New Object() {ifofiles, gd3id}, callback, asyncState)
        End Function
        
        Public Function EndUpdateIFOFiles(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Takes no arguments, so the request body is an empty wrapper element, and the header from
        ''' AuthHeaderValue is the only data this call supplies.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/GetNumberOfLookupsRemaining", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNumberOfLookupsRemaining() As Integer
            ' New Object(-1) {} is an empty array because Visual Basic sizes arrays by upper
            ' bound. An upper bound of -1 gives zero elements, while Object(0) would give one
            ' element and no longer match the parameterless signature.
            Dim results() As Object = Me.Invoke("GetNumberOfLookupsRemaining", New Object(-1) {})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginGetNumberOfLookupsRemaining(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same empty array as the synchronous call, because the argument count must
            ' match the zero parameters recorded for this operation.
            Return Me.BeginInvoke("GetNumberOfLookupsRemaining", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetNumberOfLookupsRemaining(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
    End Class
    
End Namespace
