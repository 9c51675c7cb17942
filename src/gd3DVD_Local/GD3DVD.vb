' Exposes the operations of a remote SOAP web service as typed Visual Basic methods by extending
' SoapHttpClientProtocol. Each operation packs its arguments into an object array and hands it to
' the base class along with the operation's name, and each one that returns a value casts element
' 0 of the reply array to its declared type. Every operation comes in three forms: a blocking
' call, and a Begin/End pair in which End must receive the IAsyncResult that Begin returned. The
' endpoint is chosen in the constructor. Every blocking method names the shared AuthHeaderValue
' field as its SOAP header, so callers set that field before sending requests.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace gd3DVD_Local
    
    ''' <summary>
    ''' The binding name ties this proxy to a binding the service describes. DebuggerStepThrough
    ''' makes the debugger step over these wrappers rather than into them. The designer category
    ''' makes the class open as code instead of in a visual designer.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="GD3DVDSoap", [Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class GD3DVD
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each blocking method's SoapHeader attribute names this field, so its current value goes
        ''' out as a header with every request. One value serves all operations on the instance, so
        ''' changing it between calls changes what the next request carries. The header direction is
        ''' the default inbound one, so a reply does not write back into this field.
        ''' </summary>
        Public AuthHeaderValue As AuthHeader
        
        Public Sub New()
            MyBase.New
            ' The constructor points at a local endpoint unless the calling program's appSettings
            ' name another under this class's full name. The namespace and action URIs in the
            ' attributes only label the messages; they do not change where requests are sent.
            Dim urlSetting As String = System.Configuration.ConfigurationManager.AppSettings("DVDIDMod.gd3DVD_Local.GD3DVD")
            ' AppSettings returns Nothing only for a missing key, and that is the only case that
            ' falls back. Url stays a public property, so a caller can still point an instance
            ' elsewhere after construction.
            If (Not (urlSetting) Is Nothing) Then
                Me.Url = urlSetting
            Else
                Me.Url = "http://localhost/getdigitalwebservice/GD3DVD.asmx"
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a DVDMeta, a DVDIDLong, an id string and a byte array. The XmlElement attribute on
        ''' the byte parameter makes the serializer write it as base64 text inside its element.
        ''' Invoke blocks until the reply arrives or the Timeout property expires. A SOAP fault
        ''' surfaces as a SoapException, not as a False result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/InsertDVD", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertDVD(ByVal dvd As DVDMeta, ByVal DVDidLong As DVDIDLong, ByVal GD3id As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal DVDTocStructure As Byte()) As Boolean
            ' Invoke pairs the array's values with the method's parameters by position, so the
            ' order here must match the signature. Invoke also finds the serialization metadata by
            ' the name string, so renaming the method without updating the string breaks the call
            ' at run time.
            Dim results() As Object = Me.Invoke("InsertDVD", New Object() {dvd, DVDidLong, GD3id, DVDTocStructure})
            ' Element 0 holds the deserialized return value. Out parameters would follow it, and
            ' this operation has none.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. This method carries no SOAP attributes of its
        ''' own; it borrows those of InsertDVD through the name string, so the bytes still go as
        ''' base64 and the header is still attached.
        ''' </summary>
        Public Function BeginInsertDVD(ByVal dvd As DVDMeta, ByVal DVDidLong As DVDIDLong, ByVal GD3id As String, ByVal DVDTocStructure As Byte(), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The callback runs when the reply is ready. asyncState comes back unchanged through
            ' IAsyncResult.AsyncState, which lets a caller tell several pending requests apart.
            Return Me.BeginInvoke("InsertDVD", New Object() {dvd, DVDidLong, GD3id, DVDTocStructure}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must be given the IAsyncResult that BeginInsertDVD returned. If the request is still
        ''' running, it blocks until the reply arrives, and any SOAP fault or transport error from
        ''' the request is raised here.
        ''' </summary>
        Public Function EndInsertDVD(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Sends one string and reads back an integer. If element 0 were Nothing, CType to Integer
        ''' would yield 0, not an exception.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/RetrieveDVDCodebyUPC", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetrieveDVDCodebyUPC(ByVal UPC As String) As Integer
            Dim results() As Object = Me.Invoke("RetrieveDVDCodebyUPC", New Object() {UPC})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginRetrieveDVDCodebyUPC(ByVal UPC As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RetrieveDVDCodebyUPC", New Object() {UPC}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Same completion rules as EndInsertDVD: pass the matching IAsyncResult, and expect any
        ''' error from the request to be raised here.
        ''' </summary>
        Public Function EndRetrieveDVDCodebyUPC(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Takes two integers, sent in this order as separate elements of the wrapped request. Both
        ''' are Integer, so swapping the arguments still compiles but sends each value under the
        ''' other's element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/RetrieveDVDMetaByDiscID", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetrieveDVDMetaByDiscID(ByVal DVDCode As Integer, ByVal DiscID As Integer) As DVDMeta
            Dim results() As Object = Me.Invoke("RetrieveDVDMetaByDiscID", New Object() {DVDCode, DiscID})
            ' CType to a reference type passes Nothing through, so a reply that deserializes to
            ' Nothing reaches the caller as Nothing. Check the result before using its members.
            Return CType(results(0),DVDMeta)
        End Function
        
        Public Function BeginRetrieveDVDMetaByDiscID(ByVal DVDCode As Integer, ByVal DiscID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RetrieveDVDMetaByDiscID", New Object() {DVDCode, DiscID}, callback, asyncState)
        End Function
        
        Public Function EndRetrieveDVDMetaByDiscID(ByVal asyncResult As System.IAsyncResult) As DVDMeta
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMeta)
        End Function
        
        ''' <summary>
        ''' With the wrapped parameter style, each argument becomes a child element named after its
        ''' VB parameter, inside an element named after the operation. Renaming DVDCode here would
        ''' change the element name the server receives.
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
        ''' The id goes out as plain element text. Nothing here checks its format or length before
        ''' it is sent.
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
        
        ''' <summary>
        ''' Returns Nothing in the same way as the blocking form when the reply holds no object.
        ''' </summary>
        Public Function EndRetrieveDVDMetaByCRC64ID(ByVal asyncResult As System.IAsyncResult) As DVDMeta
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMeta)
        End Function
        
        ''' <summary>
        ''' Takes the data as a string, which the serializer escapes as element text. Markup inside
        ''' the string therefore arrives as text, not as nested elements, unlike
        ''' MatchDVDID_DVDIDLong below, which sends bytes as base64.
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
        ''' The byte array travels base64-encoded, so its text is about four thirds of its length.
        ''' For example, 300 bytes become 400 characters, because each 3 bytes map to 4 characters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_DVDIDLong", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchDVDID_DVDIDLong(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal dvdidLongbytes As Byte(), ByVal GD3id As String) As DVDMatching
            Dim results() As Object = Me.Invoke("MatchDVDID_DVDIDLong", New Object() {dvdidLongbytes, GD3id})
            Return CType(results(0),DVDMatching)
        End Function
        
        ''' <summary>
        ''' The parameter here has no base64 attribute, yet the bytes are still encoded that way
        ''' because the metadata is resolved from MatchDVDID_DVDIDLong by its name.
        ''' </summary>
        Public Function BeginMatchDVDID_DVDIDLong(ByVal dvdidLongbytes As Byte(), ByVal GD3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_DVDIDLong", New Object() {dvdidLongbytes, GD3id}, callback, asyncState)
        End Function
        
        Public Function EndMatchDVDID_DVDIDLong(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function
        
        ''' <summary>
        ''' Returns a string. CType leaves Nothing as Nothing, so a missing value is not turned into
        ''' an empty string.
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
        ''' Mixes a text id, a base64 byte array and a name string in a single request. The two
        ''' strings could be swapped without a compile error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_CRC64", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchDVDID_CRC64(ByVal CRC64ID As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal DVDTocStructure As Byte(), ByVal DVDName As String) As DVDMatching
            Dim results() As Object = Me.Invoke("MatchDVDID_CRC64", New Object() {CRC64ID, DVDTocStructure, DVDName})
            Return CType(results(0),DVDMatching)
        End Function
        
        Public Function BeginMatchDVDID_CRC64(ByVal CRC64ID As String, ByVal DVDTocStructure As Byte(), ByVal DVDName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_CRC64", New Object() {CRC64ID, DVDTocStructure, DVDName}, callback, asyncState)
        End Function
        
        Public Function EndMatchDVDID_CRC64(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function
        
        ''' <summary>
        ''' Sends a DVDIDLong object, which XmlSerializer writes from its public members, together
        ''' with an id and base64 bytes. The parameter name DVD becomes the element name under the
        ''' wrapped style.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_DVDIDLongNET", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchDVDID_DVDIDLongNET(ByVal DVD As DVDIDLong, ByVal GD3id As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal DVDTocStructure As Byte()) As DVDMatching
            Dim results() As Object = Me.Invoke("MatchDVDID_DVDIDLongNET", New Object() {DVD, GD3id, DVDTocStructure})
            Return CType(results(0),DVDMatching)
        End Function
        
        Public Function BeginMatchDVDID_DVDIDLongNET(ByVal DVD As DVDIDLong, ByVal GD3id As String, ByVal DVDTocStructure As Byte(), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_DVDIDLongNET", New Object() {DVD, GD3id, DVDTocStructure}, callback, asyncState)
        End Function
        
        Public Function EndMatchDVDID_DVDIDLongNET(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function
        
        ''' <summary>
        ''' Takes a single id string and returns the same DVDMatching type as the other match
        ''' operations, so callers can handle results from any of them with one code path.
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
        ''' Differs from MatchDVDID_GD3ID only in operation name and action, so choosing between the
        ''' two selects a different server operation with identical argument handling.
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
        ''' Has the same signature as TitleSearch below but names a different server operation, so
        ''' the two are interchangeable at compile time and differ only in which operation runs.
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
        ''' Region goes as an integer element. No range is enforced on this side, so any Integer
        ''' value is sent as given.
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
        ''' Declared as a Sub, so nothing from the reply body is returned. Invoke still waits for
        ''' the response, so a SOAP fault still raises an exception.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/CheckBDVolume", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub CheckBDVolume(ByVal GD3ID As String, ByVal VolumeName As String)
            ' The array Invoke returns is discarded, since there is no result to cast.
            Me.Invoke("CheckBDVolume", New Object() {GD3ID, VolumeName})
        End Sub
        
        Public Function BeginCheckBDVolume(ByVal GD3ID As String, ByVal VolumeName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckBDVolume", New Object() {GD3ID, VolumeName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' EndInvoke must still be called to complete the request and surface any error, even
        ''' though no value comes back.
        ''' </summary>
        Public Sub EndCheckBDVolume(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Returns an integer read from element 0, using the same CType rule as
        ''' RetrieveDVDCodebyUPC.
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
        ''' Takes the payload first and the id second, the reverse of CheckBDVolume's id-first
        ''' order. Both arguments are strings, so a swapped call compiles.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/UpdateBDFiles", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateBDFiles(ByVal bdfiles As String, ByVal gd3id As String) As Boolean
            Dim results() As Object = Me.Invoke("UpdateBDFiles", New Object() {bdfiles, gd3id})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginUpdateBDFiles(ByVal bdfiles As String, ByVal gd3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateBDFiles", New Object() {bdfiles, gd3id}, callback, asyncState)
        End Function
        
        Public Function EndUpdateBDFiles(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Same shape as CheckBDFiles, with a different operation name. The id is the only argument
        ''' sent.
        ''' </summary>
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
        ''' Takes the payload first and the id second, like UpdateBDFiles. A swapped pair of strings
        ''' compiles without warning.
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
        
        ''' <summary>
        ''' Casts element 0 to Boolean. Any error from the request is raised here rather than
        ''' returned as False.
        ''' </summary>
        Public Function EndUpdateIFOFiles(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Takes no arguments, so the request carries only the header and an empty wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/GetNumberOfLookupsRemaining", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNumberOfLookupsRemaining() As Integer
            ' New Object(-1) {} has upper bound -1, which gives zero elements to match the empty
            ' parameter list. Because Invoke pairs values with parameters by position, a non-empty
            ' array here would not match.
            Dim results() As Object = Me.Invoke("GetNumberOfLookupsRemaining", New Object(-1) {})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginGetNumberOfLookupsRemaining(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetNumberOfLookupsRemaining", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the integer from element 0 once the request completes. Pass the IAsyncResult
        ''' from BeginGetNumberOfLookupsRemaining.
        ''' </summary>
        Public Function EndGetNumberOfLookupsRemaining(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
    End Class
    
End Namespace
