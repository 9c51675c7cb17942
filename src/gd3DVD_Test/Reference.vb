Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace gd3DVD_Test

    ''' <summary>
    ''' Client proxy for a SOAP service. Each operation has a blocking method and a Begin/End pair,
    ''' and every one of them goes through the base class. The base class serializes the argument
    ''' array into a document/literal wrapped request, posts it to Url, and returns the response as
    ''' an object array whose first item is the return value. The debugger attribute makes stepping
    ''' pass over these methods. The designer attribute makes the IDE open the class as code rather
    ''' than in the component designer.
    ''' </summary>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="GD3DVDSoap", [Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GD3DVD
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Every operation in this class names this field in its SoapHeaderAttribute, so its value
        ''' goes out as a SOAP header on each request. The base class finds the field by that exact
        ''' string, so renaming it breaks every call. Fill in this header before the first call; the
        ''' same instance is reused for every later call on this proxy.
        ''' </summary>
        Public AuthHeaderValue As AuthHeader

        ''' <summary>
        ''' The endpoint is fixed at construction. Changing the config value afterwards has no
        ''' effect on an existing proxy, though Url can still be set directly.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Reads the endpoint from appSettings under this exact key, so the key must match the
            ' config file character for character.
            Dim urlSetting As String = System.Configuration.ConfigurationManager.AppSettings("DVDIDMod.gd3DVD_Test.GD3DVD")
            ' Only a missing key (Nothing) falls through to the default. A key that is present but
            ' empty is still copied into Url.
            If (Not (urlSetting) Is Nothing) Then
                Me.Url = urlSetting
            Else
                ' Built-in endpoint used only when the config key is absent.
                Me.Url = "https://206.246.179.203/GD3DVD.asmx"
            End If
        End Sub

        ''' <summary>
        ''' Sends the metadata object, the long identifier object, the GD3id string and the raw TOC
        ''' bytes as one wrapped request. The DataType on the byte parameter writes the bytes as
        ''' base64 text inside the XML. The Boolean is the service's own answer; SOAP faults and
        ''' transport failures surface as exceptions from Invoke, not as False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/InsertDVD", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")>  _
        Public Function InsertDVD(ByVal dvd As DVDMeta, ByVal DVDidLong As DVDIDLong, ByVal GD3id As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal DVDTocStructure As Byte()) As Boolean
            ' The base class matches array items to the parameters of this method by position, so
            ' the order here must follow the signature exactly.
            Dim results() As Object = Me.Invoke("InsertDVD", New Object() {dvd, DVDidLong, GD3id, DVDTocStructure})
            ' The first item of the result array is the deserialized return element. This
            ' operation has no ByRef parameters, so no further items are read.
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Starts the same operation without blocking. BeginInvoke looks up the metadata of the
        ''' method bound to the name "InsertDVD", so the header and base64 encoding apply here even
        ''' without attributes on this method. Renaming the blocking method or changing its
        ''' operation name would break this pair.
        ''' </summary>
        Public Function BeginInsertDVD(ByVal dvd As DVDMeta, ByVal DVDidLong As DVDIDLong, ByVal GD3id As String, ByVal DVDTocStructure() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("InsertDVD", New Object() {dvd, DVDidLong, GD3id, DVDTocStructure}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Takes the IAsyncResult returned by BeginInsertDVD and waits if the call has not finished
        ''' yet. Any fault from the request is thrown here rather than from the Begin call.
        ''' </summary>
        Public Function EndInsertDVD(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Sends the UPC string as given, with no checking or trimming in this proxy, and returns
        ''' the service's Integer code. Any special value meaning "not found" is defined by the
        ''' service, not here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/RetrieveDVDCodebyUPC", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetrieveDVDCodebyUPC(ByVal UPC As String) As Integer
            ' The wrapped request element is named after the operation in the request namespace.
            ' The single child element is named after the parameter, so renaming UPC changes what
            ' goes over the wire.
            Dim results() As Object = Me.Invoke("RetrieveDVDCodebyUPC", New Object() {UPC})
            ' The serializer builds the result from the declared Integer return type, so the boxed
            ' value unboxes directly.
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Asynchronous form of RetrieveDVDCodebyUPC. The argument array must match that method's
        ''' parameters, since its metadata is what gets used.
        ''' </summary>
        Public Function BeginRetrieveDVDCodebyUPC(ByVal UPC As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RetrieveDVDCodebyUPC", New Object() {UPC}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Pairs with BeginRetrieveDVDCodebyUPC. Calling it with an IAsyncResult from a different
        ''' Begin method does not give this operation's result.
        ''' </summary>
        Public Function EndRetrieveDVDCodebyUPC(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Both integers travel as child elements named DVDCode and DiscID. The element names come
        ''' from the parameter names, so these must stay aligned with what the service expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/RetrieveDVDMetaByDiscID", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetrieveDVDMetaByDiscID(ByVal DVDCode As Integer, ByVal DiscID As Integer) As DVDMeta
            ' Values are passed in declaration order: DVDCode first, then DiscID. For example,
            ' code 1234 with disc 2 is sent as {1234, 2}.
            Dim results() As Object = Me.Invoke("RetrieveDVDMetaByDiscID", New Object() {DVDCode, DiscID})
            ' CType passes Nothing through for a class type. If the response carries no result
            ' element, the caller gets Nothing rather than an exception.
            Return CType(results(0),DVDMeta)
        End Function

        ''' <summary>
        ''' Non-blocking form. It shares the SOAP metadata of RetrieveDVDMetaByDiscID by operation
        ''' name.
        ''' </summary>
        Public Function BeginRetrieveDVDMetaByDiscID(ByVal DVDCode As Integer, ByVal DiscID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RetrieveDVDMetaByDiscID", New Object() {DVDCode, DiscID}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Same Nothing pass-through as the blocking form applies to the cast here.
        ''' </summary>
        Public Function EndRetrieveDVDMetaByDiscID(ByVal asyncResult As System.IAsyncResult) As DVDMeta
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMeta)
        End Function

        ''' <summary>
        ''' Single-key form of the metadata lookup, sending only DVDCode. The attributes are listed
        ''' in a different order than on its neighbours, which has no effect because attribute order
        ''' does not matter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/RetrieveDVDMetaByDVDCode", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")>  _
        Public Function RetrieveDVDMetaByDVDCode(ByVal DVDCode As Integer) As DVDMeta
            ' One-item array because the operation takes exactly one parameter.
            Dim results() As Object = Me.Invoke("RetrieveDVDMetaByDVDCode", New Object() {DVDCode})
            Return CType(results(0),DVDMeta)
        End Function

        ''' <summary>
        ''' Non-blocking form of RetrieveDVDMetaByDVDCode, started with the callback and state that
        ''' EndRetrieveDVDMetaByDVDCode later completes.
        ''' </summary>
        Public Function BeginRetrieveDVDMetaByDVDCode(ByVal DVDCode As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RetrieveDVDMetaByDVDCode", New Object() {DVDCode}, callback, asyncState)
        End Function

        ''' <summary>
        ''' A Nothing result reaches the caller unchanged through the cast.
        ''' </summary>
        Public Function EndRetrieveDVDMetaByDVDCode(ByVal asyncResult As System.IAsyncResult) As DVDMeta
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMeta)
        End Function

        ''' <summary>
        ''' The CRC64 identifier is passed as a string, not a number. Its formatting, such as case
        ''' or padding, is whatever the caller supplies, because the proxy does not normalise it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/RetrieveDVDMetaByCRC64ID", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetrieveDVDMetaByCRC64ID(ByVal CRC64ID As String) As DVDMeta
            ' The string is written as element text, with XML special characters escaped by the
            ' serializer.
            Dim results() As Object = Me.Invoke("RetrieveDVDMetaByCRC64ID", New Object() {CRC64ID})
            Return CType(results(0),DVDMeta)
        End Function

        ''' <summary>
        ''' Non-blocking form of RetrieveDVDMetaByCRC64ID.
        ''' </summary>
        Public Function BeginRetrieveDVDMetaByCRC64ID(ByVal CRC64ID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RetrieveDVDMetaByCRC64ID", New Object() {CRC64ID}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the CRC64 lookup and returns its DVDMeta, or Nothing when the result element
        ''' is absent.
        ''' </summary>
        Public Function EndRetrieveDVDMetaByCRC64ID(ByVal asyncResult As System.IAsyncResult) As DVDMeta
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMeta)
        End Function

        ''' <summary>
        ''' Takes the long identifier already rendered as XML, but sends it as the text of a string
        ''' element. The serializer escapes its angle brackets rather than embedding it as nested
        ''' elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_DVDIDLong_XML", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchDVDID_DVDIDLong_XML(ByVal dvdidLongXML As String) As DVDMatching
            ' The XML string is not parsed or validated here, so malformed content only fails on
            ' the service side.
            Dim results() As Object = Me.Invoke("MatchDVDID_DVDIDLong_XML", New Object() {dvdidLongXML})
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Non-blocking form of MatchDVDID_DVDIDLong_XML. The string argument is serialized the
        ''' same way as in the blocking call.
        ''' </summary>
        Public Function BeginMatchDVDID_DVDIDLong_XML(ByVal dvdidLongXML As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_DVDIDLong_XML", New Object() {dvdidLongXML}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the XML-string match and casts the first result to DVDMatching.
        ''' </summary>
        Public Function EndMatchDVDID_DVDIDLong_XML(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Byte-array form of the long-identifier match, paired with a GD3id string. The DataType
        ''' on the first parameter writes the bytes as base64, so a 3-byte array becomes 4
        ''' characters of element text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_DVDIDLong", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchDVDID_DVDIDLong(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal dvdidLongbytes() As Byte, ByVal GD3id As String) As DVDMatching
            ' Bytes come first and GD3id second, matching the signature order.
            Dim results() As Object = Me.Invoke("MatchDVDID_DVDIDLong", New Object() {dvdidLongbytes, GD3id})
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' The Begin method has no base64 attribute of its own; encoding comes from the metadata of
        ''' MatchDVDID_DVDIDLong.
        ''' </summary>
        Public Function BeginMatchDVDID_DVDIDLong(ByVal dvdidLongbytes() As Byte, ByVal GD3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_DVDIDLong", New Object() {dvdidLongbytes, GD3id}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the byte-array match started by BeginMatchDVDID_DVDIDLong.
        ''' </summary>
        Public Function EndMatchDVDID_DVDIDLong(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Sends a GD3id string and returns a plain String rather than a structured type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/RetrieveDxID_GD3ID", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetrieveDxID_GD3ID(ByVal GD3id As String) As String
            Dim results() As Object = Me.Invoke("RetrieveDxID_GD3ID", New Object() {GD3id})
            ' A String result may come back as Nothing, and CType passes it through unchanged.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Non-blocking form of RetrieveDxID_GD3ID.
        ''' </summary>
        Public Function BeginRetrieveDxID_GD3ID(ByVal GD3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RetrieveDxID_GD3ID", New Object() {GD3id}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the call and returns the String result, which may be Nothing.
        ''' </summary>
        Public Function EndRetrieveDxID_GD3ID(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Three-part match: CRC64 identifier string, raw TOC bytes encoded as base64, and a name
        ''' string. All three are sent in one wrapped element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_CRC64", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MatchDVDID_CRC64(ByVal CRC64ID As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal DVDTocStructure As Byte(), ByVal DVDName As String) As DVDMatching
            ' The array order must be CRC64ID, DVDTocStructure, DVDName, exactly as declared.
            Dim results() As Object = Me.Invoke("MatchDVDID_CRC64", New Object() {CRC64ID, DVDTocStructure, DVDName})
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Non-blocking form of MatchDVDID_CRC64, relying on its metadata for the base64 encoding
        ''' of the TOC bytes.
        ''' </summary>
        Public Function BeginMatchDVDID_CRC64(ByVal CRC64ID As String, ByVal DVDTocStructure() As Byte, ByVal DVDName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_CRC64", New Object() {CRC64ID, DVDTocStructure, DVDName}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the three-part match.
        ''' </summary>
        Public Function EndMatchDVDID_CRC64(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Another long-identifier match variant. Here the identifier is passed as a typed object
        ''' serialized field by field, alongside GD3id and base64 TOC bytes. The other variants pass
        ''' it as an XML string or as raw bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_DVDIDLongNET", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")>  _
        Public Function MatchDVDID_DVDIDLongNET(ByVal DVD As DVDIDLong, ByVal GD3id As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal DVDTocStructure As Byte()) As DVDMatching
            ' The object is serialized from its own type's fields. Adding or renaming fields on
            ' that type changes the request.
            Dim results() As Object = Me.Invoke("MatchDVDID_DVDIDLongNET", New Object() {DVD, GD3id, DVDTocStructure})
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Non-blocking form of MatchDVDID_DVDIDLongNET.
        ''' </summary>
        Public Function BeginMatchDVDID_DVDIDLongNET(ByVal DVD As DVDIDLong, ByVal GD3id As String, ByVal DVDTocStructure() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_DVDIDLongNET", New Object() {DVD, GD3id, DVDTocStructure}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the typed-object match.
        ''' </summary>
        Public Function EndMatchDVDID_DVDIDLongNET(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Matches by GD3id alone. The signature is identical to MatchDVDID_GD3ID_Bluray, so only
        ''' the SOAPAction and operation name decide which service method runs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_GD3ID", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")>  _
        Public Function MatchDVDID_GD3ID(ByVal GD3id As String) As DVDMatching
            ' Sent under the operation name "MatchDVDID_GD3ID". Changing this string without
            ' changing the attribute sends a mismatched request.
            Dim results() As Object = Me.Invoke("MatchDVDID_GD3ID", New Object() {GD3id})
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Non-blocking form of MatchDVDID_GD3ID.
        ''' </summary>
        Public Function BeginMatchDVDID_GD3ID(ByVal GD3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_GD3ID", New Object() {GD3id}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the GD3id match.
        ''' </summary>
        Public Function EndMatchDVDID_GD3ID(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Same GD3id-only signature as the previous operation, but bound to a separate operation.
        ''' Swapping one for the other compiles without error but calls a different service method.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/MatchDVDID_GD3ID_Bluray", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")>  _
        Public Function MatchDVDID_GD3ID_Bluray(ByVal GD3id As String) As DVDMatching
            ' The operation name here must stay "MatchDVDID_GD3ID_Bluray" to line up with the
            ' SOAPAction above.
            Dim results() As Object = Me.Invoke("MatchDVDID_GD3ID_Bluray", New Object() {GD3id})
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Non-blocking form of MatchDVDID_GD3ID_Bluray.
        ''' </summary>
        Public Function BeginMatchDVDID_GD3ID_Bluray(ByVal GD3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MatchDVDID_GD3ID_Bluray", New Object() {GD3id}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the GD3id match for this operation.
        ''' </summary>
        Public Function EndMatchDVDID_GD3ID_Bluray(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Same Title and Region parameters and DVDMatching result as TitleSearch, but bound to its
        ''' own operation name and SOAPAction. Which behaviour runs is decided entirely by the
        ''' server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/TitleSearch_Depricated09082008", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TitleSearch_Depricated09082008(ByVal Title As String, ByVal Region As Integer) As DVDMatching
            ' Region is an Integer sent as given; the proxy does not check its range.
            Dim results() As Object = Me.Invoke("TitleSearch_Depricated09082008", New Object() {Title, Region})
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Non-blocking form of the operation above, sharing its metadata by operation name.
        ''' </summary>
        Public Function BeginTitleSearch_Depricated09082008(ByVal Title As String, ByVal Region As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("TitleSearch_Depricated09082008", New Object() {Title, Region}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes that title search.
        ''' </summary>
        Public Function EndTitleSearch_Depricated09082008(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Title search by text and region number. The proxy passes both unchanged, so an empty
        ''' Title is sent as an empty element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/TitleSearch", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TitleSearch(ByVal Title As String, ByVal Region As Integer) As DVDMatching
            ' Title first, then Region, matching the signature.
            Dim results() As Object = Me.Invoke("TitleSearch", New Object() {Title, Region})
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Non-blocking form of TitleSearch.
        ''' </summary>
        Public Function BeginTitleSearch(ByVal Title As String, ByVal Region As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("TitleSearch", New Object() {Title, Region}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes TitleSearch and casts the first result to DVDMatching.
        ''' </summary>
        Public Function EndTitleSearch(ByVal asyncResult As System.IAsyncResult) As DVDMatching
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DVDMatching)
        End Function

        ''' <summary>
        ''' Sends a GD3ID and returns an Integer from the service. This proxy gives the number no
        ''' meaning of its own.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/CheckBDFiles", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")>  _
        Public Function CheckBDFiles(ByVal GD3ID As String) As Integer
            ' Same one-item argument layout as the other GD3ID-only calls.
            Dim results() As Object = Me.Invoke("CheckBDFiles", New Object() {GD3ID})
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Non-blocking form of CheckBDFiles.
        ''' </summary>
        Public Function BeginCheckBDFiles(ByVal GD3ID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckBDFiles", New Object() {GD3ID}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes CheckBDFiles and unboxes the Integer.
        ''' </summary>
        Public Function EndCheckBDFiles(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' The parameter order is file text first, then gd3id, the reverse of calls like
        ''' MatchDVDID_DVDIDLong. Callers must not swap the two strings, because the compiler cannot
        ''' catch that.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/UpdateBDFiles", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateBDFiles(ByVal bdfiles As String, ByVal gd3id As String) As Boolean
            ' Values are bound by position to bdfiles and gd3id.
            Dim results() As Object = Me.Invoke("UpdateBDFiles", New Object() {bdfiles, gd3id})
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Non-blocking form of UpdateBDFiles, with the same argument order.
        ''' </summary>
        Public Function BeginUpdateBDFiles(ByVal bdfiles As String, ByVal gd3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateBDFiles", New Object() {bdfiles, gd3id}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes UpdateBDFiles and returns the service's Boolean.
        ''' </summary>
        Public Function EndUpdateBDFiles(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' IFO counterpart of CheckBDFiles, with the same shape: a GD3ID string in, an Integer out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/CheckIFOFiles", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")>  _
        Public Function CheckIFOFiles(ByVal GD3ID As String) As Integer
            ' One-item argument array for the single GD3ID parameter.
            Dim results() As Object = Me.Invoke("CheckIFOFiles", New Object() {GD3ID})
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Non-blocking form of CheckIFOFiles.
        ''' </summary>
        Public Function BeginCheckIFOFiles(ByVal GD3ID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckIFOFiles", New Object() {GD3ID}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes CheckIFOFiles.
        ''' </summary>
        Public Function EndCheckIFOFiles(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' As with UpdateBDFiles, the file text comes before gd3id, and a swap would still compile.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/UpdateIFOFiles", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")>  _
        Public Function UpdateIFOFiles(ByVal ifofiles As String, ByVal gd3id As String) As Boolean
            ' Bound by position to ifofiles then gd3id.
            Dim results() As Object = Me.Invoke("UpdateIFOFiles", New Object() {ifofiles, gd3id})
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Non-blocking form of UpdateIFOFiles.
        ''' </summary>
        Public Function BeginUpdateIFOFiles(ByVal ifofiles As String, ByVal gd3id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateIFOFiles", New Object() {ifofiles, gd3id}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes UpdateIFOFiles and returns its Boolean.
        ''' </summary>
        Public Function EndUpdateIFOFiles(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' The only operation without arguments. The request carries just the wrapper element and
        ''' the authentication header, and the count comes back as an Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://gdwebservice.getdigitaldata.com/GD3DVD/GetNumberOfLookupsRemaining", RequestNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", ResponseNamespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue")>  _
        Public Function GetNumberOfLookupsRemaining() As Integer
            ' New Object(-1) {} creates a zero-length array, matching the zero parameters of the
            ' operation.
            Dim results() As Object = Me.Invoke("GetNumberOfLookupsRemaining", New Object(-1) {})
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Non-blocking form, also passing an empty argument array.
        ''' </summary>
        Public Function BeginGetNumberOfLookupsRemaining(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetNumberOfLookupsRemaining", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the call and unboxes the Integer count.
        ''' </summary>
        Public Function EndGetNumberOfLookupsRemaining(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
    End Class

    ''' <summary>
    ''' Header type attached to each request through the proxy's AuthHeaderValue field. Inheriting
    ''' SoapHeader is what lets the base class write it into the SOAP Header section, in the same
    ''' namespace as the operations.
    ''' </summary>
    <System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD", IsNullable:=false),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class AuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader

        ''' <summary>
        ''' Serialized as a child element of the header. A Nothing value is left out of the XML
        ''' rather than sent empty.
        ''' </summary>
        Public Username As String

        ''' <summary>
        ''' Sent as plain element text inside the header, with XML special characters escaped by the
        ''' serializer.
        ''' </summary>
        Public Password As String

        ''' <summary>
        ''' Third credential element, serialized the same way as the other two fields.
        ''' </summary>
        Public ProductCode As String
    End Class

End Namespace
