' Defines the XML-serializable data shapes exchanged with a SOAP web service: a credentials
' header, candidate matches for a disc, a disc description sent for identification, and a full
' metadata record. None of the classes has methods; each holds only public fields, which
' XmlSerializer maps one-to-one onto XML elements in the service namespace. Objects nest to form
' the message tree. DVDMatching wraps DVDMatch items, DVDIDLong carries DVDFile items, and DVDMeta
' aggregates studio, genre, crew, actor, subtitle, audio, episode and EditValues objects.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace gd3DVD_Local
    
    ''' <summary>
    ''' Inheriting SoapHeader makes an instance attached to a call travel in the SOAP envelope
    ''' header rather than the body. IsNullable:=false stops the serializer from writing an xsi:nil
    ''' element when this root is null.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD"),  _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD", IsNullable:=false)>  _
    Public Class AuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        Public Username As String
        
        Public Password As String
        
        Public ProductCode As String
    End Class
    
    ''' <summary>
    ''' One candidate result for a disc; DVDMatching returns these as a list.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class DVDMatch
        
        Public MatchType As Integer
        
        Public DiscID As Integer
        
        Public DVDCode As Integer
        
        Public DVDTitle As String
        
        Public UPC As String
        
        Public CoverImageAvailable As Boolean
        
        Public GD3ID As String
        
        ''' <summary>
        ''' DVDTile and DVDTitle are distinct elements, and the serializer fills each only from the
        ''' element with its own exact name.
        ''' </summary>
        Public DVDTile As String
        
        Public RunningTime As Integer
        
        ''' <summary>
        ''' Image bytes travel as base64 text. A null array is left out of the XML, while an empty
        ''' array is written as an empty element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public FrontCoverImage() As Byte
        
        Public DiscSide As Integer
        
        Public MediaType As String
        
        Public ProductionYear As Integer
    End Class
    
    ''' <summary>
    ''' The array field becomes a DVDMatches element with one child per item, each named after its
    ''' type, DVDMatch.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class DVDMatching
        
        Public DVDMatches() As DVDMatch
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class DVDFile
        
        Public FileName As String
        
        ''' <summary>
        ''' A 32-bit Integer, so sizes above 2,147,483,647 bytes cannot be held here.
        ''' </summary>
        Public FileSize As Integer
        
        ''' <summary>
        ''' Serialized as xs:dateTime, so time-of-day and any zone information travel with the
        ''' value.
        ''' </summary>
        Public FileDate As Date
    End Class
    
    ''' <summary>
    ''' Describes a disc for identification: its name and id, the listing of its files, and the raw
    ''' bytes of two files.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class DVDIDLong
        
        Public DVDName As String
        
        Public DVDID As String
        
        Public DVDFiles() As DVDFile
        
        ''' <summary>
        ''' Base64 grows the payload by about a third, since every 3 bytes become 4 characters; for
        ''' example, 3,000 bytes become 4,000 characters.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public VIDEO_TSIFO() As Byte
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public VTS010VOB() As Byte
    End Class
    
    ''' <summary>
    ''' Value-type fields such as Position, Correction and ModDate are always written, even when
    ''' unset, so defaults appear in the XML as 0, false and the minimum date.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class EditValues
        
        Public Position As Integer
        
        Public SpoolPosition As Integer
        
        Public Drive As String
        
        Public MatchType As Integer
        
        Public ModDate As Date
        
        Public VTOC As String
        
        Public Correction As Boolean
        
        Public Status As String
        
        Public OutputFormat As String
    End Class
    
    ''' <summary>
    ''' Episode, AudioTrack, Subtitle, Genre and Studio each wrap one or two fields, so arrays of
    ''' them serialize as lists of small elements.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class Episode
        
        Public EpisodeName As String
        
        Public EpisodeNumber As Integer
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class AudioTrack
        
        Public Language As String
        
        Public AudioType As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class Subtitle
        
        Public Language As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class Actor
        
        Public AssocID As Integer
        
        Public FirstName As String
        
        Public LastName As String
        
        Public MiddleName As String
        
        Public Role As String
        
        Public Episode As String
        
        Public EpisodeNumber As Integer
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class Crew
        
        Public AssocID As Integer
        
        Public FirstName As String
        
        Public LastName As String
        
        Public MiddleName As String
        
        Public RoleType As String
        
        Public Role As String
        
        Public EpisodeNumber As Integer
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class Genre
        
        Public GenreName As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class Studio
        
        Public StudioName As String
    End Class
    
    ''' <summary>
    ''' The complete metadata record for one disc, mixing scalar fields, nested arrays and a single
    ''' EditValues object.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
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
        
        ''' <summary>
        ''' Genre is both the field name and the item type; VB allows this, and the XML holds a
        ''' Genre element whose children are each also named Genre.
        ''' </summary>
        Public Genre() As Genre
        
        ''' <summary>
        ''' Written as xs:double, so a ratio such as 1.85 travels as the text 1.85.
        ''' </summary>
        Public AspectRatio As Double
        
        ''' <summary>
        ''' Each FT_ and FR_ flag is its own true/false element; being Boolean, all of them are
        ''' always emitted, including the false ones.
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
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public FrontCover() As Byte
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public BackCover() As Byte
        
        ''' <summary>
        ''' Six independent flags rather than a single region number, so one record can mark several
        ''' regions at once, for example both Region_1 and Region_4.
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
        ''' A single nested object rather than an array; when it is Nothing, its element is left
        ''' out.
        ''' </summary>
        Public EditValues As EditValues
    End Class
End Namespace
