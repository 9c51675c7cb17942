' Defines plain data classes for a SOAP web service. XmlSerializer writes and reads them through
' their public fields, all under one XML namespace. AuthHeader travels as a SOAP header, while the
' other classes shape message bodies: DVDIDLong carries disc file details and raw bytes,
' DVDMatching returns a list of DVDMatch records, and DVDMeta is a full record nesting Studio,
' Genre, Crew, Actor, Subtitle, AudioTrack, Episode and EditValues. None of the classes hold logic
' or shared state, so there is no required order of use. Each field name becomes an XML element
' name, so renaming or retyping a field changes the wire format.
Namespace gd3DVD
    
    ''' <summary>
    ''' XmlRoot fixes the element name and namespace used when this type is written as a top-level
    ''' element, which is how a SOAP header appears. IsNullable false means no xsi:nil form is
    ''' produced for it.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD", IsNullable:=false)>  _
    Public Class AuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Username, Password and ProductCode go out as plain string elements inside the header.
        ''' XmlSerializer leaves out any of them that is Nothing instead of sending an empty
        ''' element.
        ''' </summary>
        Public Username As String
        
        Public Password As String
        
        Public ProductCode As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class DVDMatch
        
        ''' <summary>
        ''' MatchType has no companion Specified field, so XmlSerializer always writes it and sends
        ''' 0 when unset. The same holds for every Integer, Boolean, Double and Date field in these
        ''' classes.
        ''' </summary>
        Public MatchType As Integer
        
        Public DiscID As Integer
        
        Public DVDCode As Integer
        
        Public DVDTitle As String
        
        Public UPC As String
        
        Public CoverImageAvailable As Boolean
        
        Public GD3ID As String
        
        Public DVDTile As String
        
        Public RunningTime As Integer
        
        ''' <summary>
        ''' The base64Binary data type sends the bytes as one Base64 text element. Every three bytes
        ''' become four characters, so a 30,000-byte image travels as 40,000 characters.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public FrontCoverImage() As Byte
        
        Public DiscSide As Integer
        
        Public MediaType As String
        
        Public ProductionYear As Integer
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class DVDMatching
        
        ''' <summary>
        ''' The array serializes as a DVDMatches wrapper element with one DVDMatch child per entry.
        ''' After deserialization, a missing wrapper gives Nothing and an empty wrapper gives a
        ''' zero-length array, so callers must handle both.
        ''' </summary>
        Public DVDMatches() As DVDMatch
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class DVDFile
        
        Public FileName As String
        
        ''' <summary>
        ''' As an Integer, FileSize tops out at 2,147,483,647. A larger file size cannot be held in
        ''' this field.
        ''' </summary>
        Public FileSize As Integer
        
        ''' <summary>
        ''' The Date is written as xs:dateTime. An unset field still goes out as the minimum Date
        ''' value rather than being omitted.
        ''' </summary>
        Public FileDate As Date
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class DVDIDLong
        
        Public DVDName As String
        
        Public DVDID As String
        
        ''' <summary>
        ''' Each DVDFile becomes a child element of the DVDFiles wrapper, in array order.
        ''' </summary>
        Public DVDFiles() As DVDFile
        
        ''' <summary>
        ''' Both raw byte fields here are Base64-encoded in the same way as the cover images. An
        ''' array left as Nothing is omitted from the message.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public VIDEO_TSIFO() As Byte
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public VTS010VOB() As Byte
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class EditValues
        
        Public Position As Integer
        
        Public SpoolPosition As Integer
        
        Public Drive As String
        
        Public MatchType As Integer
        
        ''' <summary>
        ''' ModDate behaves like the other Date fields: it is always serialized, even when unset.
        ''' </summary>
        Public ModDate As Date
        
        Public VTOC As String
        
        Public Correction As Boolean
        
        Public Status As String
        
        Public OutputFormat As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class Episode
        
        Public EpisodeName As String
        
        Public EpisodeNumber As Integer
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class AudioTrack
        
        Public Language As String
        
        Public AudioType As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class Subtitle
        
        Public Language As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class Actor
        
        Public AssocID As Integer
        
        Public FirstName As String
        
        Public LastName As String
        
        Public MiddleName As String
        
        Public Role As String
        
        Public Episode As String
        
        Public EpisodeNumber As Integer
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class Crew
        
        Public AssocID As Integer
        
        Public FirstName As String
        
        Public LastName As String
        
        Public MiddleName As String
        
        Public RoleType As String
        
        Public Role As String
        
        Public EpisodeNumber As Integer
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class Genre
        
        Public GenreName As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class Studio
        
        Public StudioName As String
    End Class
    
    ''' <summary>
    ''' Arrays of nested types serialize as wrappers named after the field, with items named after
    ''' the type. For example, Genre() appears as a Genre element containing Genre children.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class DVDMeta
        
        Public UPC As String
        
        Public GD3ID As String
        
        Public Country As String
        
        Public Title As String
        
        Public TitleSort As String
        
        Public ProductionYear As Integer
        
        Public ReleaseDate As Date
        
        Public RunningTime As Integer
        
        Public MPAARating As String
        
        Public Studios() As Studio
        
        Public Genre() As Genre
        
        ''' <summary>
        ''' XmlSerializer formats the Double with invariant culture, so 1.85 is sent as 1.85
        ''' whatever the machine's locale.
        ''' </summary>
        Public AspectRatio As Double
        
        ''' <summary>
        ''' The FT_ and FR_ flags are independent Booleans. Each is always emitted as true or false,
        ''' so an unset flag reads as false on the other side.
        ''' </summary>
        Public FT_LetterBox As Boolean
        
        Public FT_PanScan As Boolean
        
        Public FT_FullFrame As Boolean
        
        Public FT_16X9 As Boolean
        
        Public FT_DualSide As Boolean
        
        Public FT_DualLayer As Boolean
        
        Public FR_SceneAccess As Boolean
        
        Public FR_Commentary As Boolean
        
        Public FR_Trailers As Boolean
        
        Public FR_DeletedScenes As Boolean
        
        Public FR_MakingOf As Boolean
        
        Public FR_ProductionNotes As Boolean
        
        Public FR_InteractiveGame As Boolean
        
        Public FR_DVDROM As Boolean
        
        Public FR_MultiAngle As Boolean
        
        Public FR_MusicVideo As Boolean
        
        Public FR_ClosedCaption As Boolean
        
        Public FR_THX As Boolean
        
        Public FR_PhotoGallery As Boolean
        
        Public FR_Interviews As Boolean
        
        Public FR_Storyboard As Boolean
        
        Public FR_Bloopers As Boolean
        
        Public Plot As String
        
        Public Edition As String
        
        Public EasterEggs As String
        
        ''' <summary>
        ''' FrontCover and BackCover are separate Base64 elements. Either can be Nothing and is then
        ''' left out, which keeps the message smaller.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public FrontCover() As Byte
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public BackCover() As Byte
        
        ''' <summary>
        ''' Region_1 through Region_6 are independent, and nothing here stops several from being
        ''' true together.
        ''' </summary>
        Public Region_1 As Boolean
        
        Public Region_2 As Boolean
        
        Public Region_3 As Boolean
        
        Public Region_4 As Boolean
        
        Public Region_5 As Boolean
        
        Public Region_6 As Boolean
        
        Public VideoStandard As Integer
        
        Public MediaType As Integer
        
        Public DiscDescription As String
        
        Public DiscNumber As Integer
        
        Public DiscSide As Integer
        
        Public DiscsTotal As Integer
        
        Public Position As Integer
        
        Public Crew() As Crew
        
        Public Actors() As Actor
        
        Public Subtitles() As Subtitle
        
        Public AudioTracks() As AudioTrack
        
        Public Episodes() As Episode
        
        ''' <summary>
        ''' EditValues is one nested element, not an array. When it is Nothing, the element is left
        ''' out entirely.
        ''' </summary>
        Public EditValues As EditValues
    End Class
End Namespace
