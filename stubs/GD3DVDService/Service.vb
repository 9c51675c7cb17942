' Stands in for the GD3DVD web service, which can't be reached here. It answers the SOAP 1.1
' (document/literal, wrapped) operations that DVDMod calls, for the one account it was started
' with, from discs held in memory and filled only by InsertDVD.

''' <summary>
''' Serves the GD3DVD operations on an HttpListener, reading and writing the library's own gd3DVD
''' types with XmlSerializer.
''' </summary>
Public Class Service

    Private Const NS As String = "https://gdwebservice.getdigitaldata.com/GD3DVD"
    Private Const SOAP As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Private Class Disc
        Public Meta As DVDMeta
        Public IDLong As DVDIDLong
        Public GD3ID As String
        Public TOC() As Byte
        Public DVDCode As Integer
        Public CRC64 As String
        Public IFOFiles As String
    End Class

    Private ReadOnly Username As String
    Private ReadOnly Password As String
    Private ReadOnly Discs As New List(Of Disc)
    Private ReadOnly Volumes As New Dictionary(Of String, String)
    Private ReadOnly Serializers As New Dictionary(Of String, XmlSerializer)
    Private ReadOnly Listener As New HttpListener
    Private LastDVDCode As Integer

    Public Sub New(ByVal username As String, ByVal password As String)
        Me.Username = username
        Me.Password = password
    End Sub

    ''' <summary>
    ''' Starts answering on prefix, a loopback URL ending in "/", such as http://127.0.0.1:8080/;
    ''' the proxies' Url may name any path under it.
    ''' </summary>
    Public Sub Start(ByVal prefix As String)
        Listener.Prefixes.Add(prefix)
        Listener.Start()
        Dim serving As New Thread(AddressOf Serve)
        serving.IsBackground = True
        serving.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Close()
    End Sub

    Private Sub Serve()
        While Listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = Listener.GetContext()
            Catch ex As Exception
                ' Stop closes the listener under a waiting GetContext.
                Return
            End Try
            Answer(context)
        End While
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim request As New Xml.XmlDocument
        request.Load(context.Request.InputStream)
        Dim names As New Xml.XmlNamespaceManager(request.NameTable)
        names.AddNamespace("soap", SOAP)
        names.AddNamespace("gd3", NS)
        Dim operation As Xml.XmlElement = request.SelectSingleNode("/soap:Envelope/soap:Body/*", names)
        Dim auth As Xml.XmlElement = request.SelectSingleNode("/soap:Envelope/soap:Header/gd3:AuthHeader", names)

        Dim result As Object = Nothing
        Dim fault As String = Nothing
        If auth Is Nothing OrElse Arg(Of String)(auth, "Username") <> Username OrElse Arg(Of String)(auth, "Password") <> Password Then
            fault = "Invalid username or password"
        Else
            Try
                result = Invoke(operation)
            Catch ex As Exception
                fault = ex.Message
            End Try
        End If

        Dim body As New MemoryStream
        Using writer As Xml.XmlWriter = Xml.XmlWriter.Create(body, New Xml.XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            writer.WriteStartElement("soap", "Envelope", SOAP)
            writer.WriteStartElement("soap", "Body", SOAP)
            If fault Is Nothing Then
                writer.WriteStartElement(operation.LocalName & "Response", NS)
                ' A Sub, or a lookup that found nothing, answers with an empty response element.
                If result IsNot Nothing Then Serializer(result.GetType(), operation.LocalName & "Result").Serialize(writer, result)
                writer.WriteEndElement()
            Else
                writer.WriteStartElement("soap", "Fault", SOAP)
                writer.WriteElementString("faultcode", "soap:Client")
                writer.WriteElementString("faultstring", fault)
                writer.WriteEndElement()
            End If
            writer.WriteEndDocument()
        End Using
        context.Response.StatusCode = If(fault Is Nothing, 200, 500)
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.OutputStream.Write(body.ToArray(), 0, CInt(body.Length))
        context.Response.Close()
    End Sub

    ''' <summary>
    ''' Runs one operation on its wrapper element; each argument is the child element named after
    ''' the proxy's parameter.
    ''' </summary>
    Private Function Invoke(ByVal operation As Xml.XmlElement) As Object
        Select Case operation.LocalName
            Case "InsertDVD"
                Dim added As New Disc With {.Meta = Arg(Of DVDMeta)(operation, "dvd"), .IDLong = Arg(Of DVDIDLong)(operation, "DVDidLong"), _
                    .GD3ID = Arg(Of String)(operation, "GD3id"), .TOC = Arg(Of Byte())(operation, "DVDTocStructure")}
                ' Discs of one non-empty UPC share a DVD code; any other disc takes the next one.
                Dim sameUPC As Disc = Discs.Find(Function(d) added.Meta.UPC <> "" AndAlso d.Meta.UPC = added.Meta.UPC)
                If sameUPC Is Nothing Then
                    LastDVDCode += 1
                    added.DVDCode = LastDVDCode
                Else
                    added.DVDCode = sameUPC.DVDCode
                End If
                Discs.Add(added)
                Return True
            Case "MatchDVDID_GD3ID", "MatchDVDID_GD3ID_Bluray"
                Dim gd3id As String = Arg(Of String)(operation, "GD3id")
                Return Matching(Discs.FindAll(Function(d) d.GD3ID = gd3id))
            Case "MatchDVDID_DVDIDLong"
                Dim files As String = FileList(Arg(Of Byte())(operation, "dvdidLongbytes"))
                Return Matching(Discs.FindAll(Function(d) FileList(d.IDLong) = files))
            Case "MatchDVDID_DVDIDLongNET"
                Dim files As String = FileList(Arg(Of DVDIDLong)(operation, "DVD"))
                Dim toc() As Byte = Arg(Of Byte())(operation, "DVDTocStructure")
                Return Matching(Discs.FindAll(Function(d) FileList(d.IDLong) = files OrElse SameBytes(d.TOC, toc)))
            Case "MatchDVDID_CRC64"
                Dim crc64 As String = Arg(Of String)(operation, "CRC64ID")
                Dim toc() As Byte = Arg(Of Byte())(operation, "DVDTocStructure")
                Dim found As List(Of Disc) = Discs.FindAll(Function(d) d.CRC64 = crc64 OrElse SameBytes(d.TOC, toc))
                found.ForEach(Sub(d) d.CRC64 = crc64)
                Return Matching(found)
            Case "MatchDVDID_vToc"
                Dim vtoc As String = Arg(Of String)(operation, "VToc")
                Return Matching(Discs.FindAll(Function(d) d.Meta.EditValues IsNot Nothing AndAlso d.Meta.EditValues.VTOC = vtoc))
            Case "TitleSearch"
                Dim title As String = Arg(Of String)(operation, "Title")
                Dim region As Integer = Arg(Of Integer)(operation, "Region")
                Return Matching(Discs.FindAll(Function(d) (d.Meta.Title & "").ToUpper().Contains(title) AndAlso InRegion(d.Meta, region)))
            Case "RetrieveDVDMetaByDVDCode"
                Dim code As Integer = Arg(Of Integer)(operation, "DVDCode")
                Return MetaOf(Discs.Find(Function(d) d.DVDCode = code))
            Case "RetrieveDVDMetaByDiscID"
                Dim code As Integer = Arg(Of Integer)(operation, "DVDCode")
                Dim discID As Integer = Arg(Of Integer)(operation, "DiscID")
                Return MetaOf(Discs.Find(Function(d) d.DVDCode = code AndAlso d.Meta.DiscNumber = discID))
            Case "RetrieveDVDMetaByCRC64ID"
                Dim crc64 As String = Arg(Of String)(operation, "CRC64ID")
                Return MetaOf(Discs.Find(Function(d) d.CRC64 IsNot Nothing AndAlso d.CRC64 = crc64))
            Case "RetrieveDVDCodebyUPC"
                Dim upc As String = Arg(Of String)(operation, "UPC")
                Dim found As Disc = Discs.Find(Function(d) upc <> "" AndAlso d.Meta.UPC = upc)
                Return If(found Is Nothing, 0, found.DVDCode)
            Case "RetrieveDxID_GD3ID"
                Dim gd3id As String = Arg(Of String)(operation, "GD3id")
                Dim found As Disc = Discs.Find(Function(d) d.GD3ID = gd3id)
                Return If(found Is Nothing, "", found.DVDCode & "-" & found.Meta.DiscNumber)
            Case "CheckIFOFiles"
                Dim gd3id As String = Arg(Of String)(operation, "GD3ID")
                Dim found As Disc = Discs.Find(Function(d) d.GD3ID = gd3id)
                Return If(found IsNot Nothing AndAlso found.IFOFiles Is Nothing, 1, 0)
            Case "UpdateIFOFiles"
                Dim gd3id As String = Arg(Of String)(operation, "gd3id")
                Dim found As Disc = Discs.Find(Function(d) d.GD3ID = gd3id)
                If found IsNot Nothing Then found.IFOFiles = Arg(Of String)(operation, "ifofiles")
                Return found IsNot Nothing
            Case "CheckBDVolume"
                Volumes(Arg(Of String)(operation, "GD3ID")) = Arg(Of String)(operation, "VolumeName")
                Return Nothing
            Case Else
                Throw New Exception("The stand-in does not serve " & operation.LocalName)
        End Select
    End Function

    Private Function Matching(ByVal found As List(Of Disc)) As DVDMatching
        ' No match is an empty array, never a missing one.
        Return New DVDMatching With {.DVDMatches = found.ConvertAll(Function(d) New DVDMatch With { _
            .DVDCode = d.DVDCode, .DiscID = d.Meta.DiscNumber, .DVDTitle = d.Meta.Title, .UPC = d.Meta.UPC, _
            .GD3ID = d.GD3ID, .RunningTime = d.Meta.RunningTime, .ProductionYear = d.Meta.ProductionYear}).ToArray()}
    End Function

    Private Function MetaOf(ByVal found As Disc) As DVDMeta
        Return If(found Is Nothing, Nothing, found.Meta)
    End Function

    ''' <summary>A disc with a Region_n flag answers for region n only; one with none for any.</summary>
    Private Function InRegion(ByVal meta As DVDMeta, ByVal region As Integer) As Boolean
        Dim flags() As Boolean = {meta.Region_1, meta.Region_2, meta.Region_3, meta.Region_4, meta.Region_5, meta.Region_6}
        Return Not flags.Contains(True) OrElse (region >= 1 AndAlso region <= flags.Length AndAlso flags(region - 1))
    End Function

    Private Function SameBytes(ByVal a() As Byte, ByVal b() As Byte) As Boolean
        Return a IsNot Nothing AndAlso b IsNot Nothing AndAlso a.SequenceEqual(b)
    End Function

    ''' <summary>The names and sizes of a long ID's files, Nothing for a disc stored without one.</summary>
    Private Function FileList(ByVal idLong As DVDIDLong) As String
        If idLong Is Nothing OrElse idLong.DVDFiles Is Nothing Then Return Nothing
        Return String.Join("|", idLong.DVDFiles.Select(Function(f) f.FileName & ":" & f.FileSize))
    End Function

    ''' <summary>
    ''' The same list read from the bytes of DVDMod.BuildDVDidLongBytes: the name with its UInt16
    ''' length, the UInt16 file count, then per file its UInt64 ticks, UInt32 size, UInt16 name
    ''' length, name and a zero byte.
    ''' </summary>
    Private Function FileList(ByVal bytes() As Byte) As String
        Dim pos As Integer = 2 + BitConverter.ToUInt16(bytes, 0)
        Dim count As Integer = BitConverter.ToUInt16(bytes, pos)
        Dim files As New List(Of String)
        pos += 2
        For i As Integer = 1 To count
            Dim nameLength As Integer = BitConverter.ToUInt16(bytes, pos + 12)
            files.Add(Encoding.ASCII.GetString(bytes, pos + 14, nameLength) & ":" & BitConverter.ToUInt32(bytes, pos + 8))
            pos += 15 + nameLength
        Next
        Return String.Join("|", files)
    End Function

    ''' <summary>The child element name of parent, read as a T; Nothing when it is missing.</summary>
    Private Function Arg(Of T)(ByVal parent As Xml.XmlElement, ByVal name As String) As T
        Dim element As Xml.XmlElement = parent(name, NS)
        If element Is Nothing Then Return Nothing
        Return CType(Serializer(GetType(T), name).Deserialize(New Xml.XmlNodeReader(element)), T)
    End Function

    Private Function Serializer(ByVal type As Type, ByVal element As String) As XmlSerializer
        Dim key As String = type.FullName & " " & element
        If Not Serializers.ContainsKey(key) Then Serializers(key) = New XmlSerializer(type, New XmlRootAttribute(element) With {.Namespace = NS})
        Return Serializers(key)
    End Function

End Class
