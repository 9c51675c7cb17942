' Declares the plain data classes that XmlSerializer maps to and from the GD3DVD web service's XML
' messages, with no logic of their own. Every public field becomes a child element, written in
' declaration order. DVDMatching wraps the DVDMatch array. DVDIDLong carries a disc's name, ID,
' file listing and raw file bytes. DVDMeta gathers the full disc record, nesting arrays of Studio,
' Genre, Crew, Actor, Subtitle, AudioTrack and Episode plus one EditValues object. Every class
' carries the same XML namespace, so nested elements resolve consistently.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace gd3DVD_Test
    
    ''' <summary>
    ''' The namespace must match the service's exactly. XmlSerializer ignores elements in any other
    ''' namespace, so a mismatch does not throw; the fields silently stay at their defaults.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class DVDMatch
        
        ''' <summary>
        ''' Value-type fields such as this Integer are always written. When the element is missing
        ''' on read they keep their default, 0 here, so a zero cannot be told apart from an absent
        ''' value.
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
        ''' The bytes travel as base64 text, so the payload grows by a third. For example, 3 bytes
        ''' become 4 characters and 300 bytes become 400.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public FrontCoverImage As Byte()
        
        Public DiscSide As Integer
        
        Public MediaType As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class DVDMatching
        
        ''' <summary>
        ''' The array serializes as a DVDMatches wrapper element holding one DVDMatch element per
        ''' item. If the wrapper is absent the field stays Nothing, so check it before reading
        ''' Length or indexing.
        ''' </summary>
        Public DVDMatches() As DVDMatch
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class DVDFile
        
        Public FileName As String
        
        Public FileSize As Integer
        
        ''' <summary>
        ''' This travels as an xs:dateTime value. It reads back as Date.MinValue when the element is
        ''' missing.
        ''' </summary>
        Public FileDate As Date
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://gdwebservice.getdigitaldata.com/GD3DVD")>  _
    Public Class DVDIDLong
        
        Public DVDName As String
        
        Public DVDID As String
        
        ''' <summary>
        ''' The same wrapper rule applies: the DVDFiles element holds one DVDFile child per entry,
        ''' and the field is Nothing when the element is absent.
        ''' </summary>
        Public DVDFiles() As DVDFile
        
        ''' <summary>
        ''' Raw file contents go here, encoded as base64 like the cover images. Large files inflate
        ''' the message by about a third.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public VIDEO_TSIFO() As Byte
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public VTS010VOB() As Byte
    End Class
    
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
    ''' DVDMeta is the complete disc record. Scalar fields, repeated child lists and the nested
    ''' EditValues object all serialize under one element.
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
        ''' The field and its item type share the name Genre, so the XML nests Genre elements inside
        ''' a Genre wrapper.
        ''' </summary>
        Public Genre() As Genre
        
        Public AspectRatio As Double
        
        ''' <summary>
        ''' Each FT_ and FR_ flag is its own Boolean element. A flag missing from the response reads
        ''' as False, the same as an explicit False.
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
        ''' The six region flags are independent Booleans, so any number of them may be True at
        ''' once. A disc playable in regions 1 and 2 sets both Region_1 and Region_2.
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
        
        ''' <summary>
        ''' Crew and Actors are arrays like the others, with item elements named Crew and Actor.
        ''' EpisodeNumber in each entry is an Integer that reads back as 0 when the element is not
        ''' sent.
        ''' </summary>
        Public Crew() As Crew
        
        Public Actors() As Actor
        
        Public Subtitles() As Subtitle
        
        Public AudioTracks() As AudioTrack
        
        Public Episodes() As Episode
        
        ''' <summary>
        ''' This is a single nested element rather than an array. When the element is missing from
        ''' the response the field is Nothing, so guard member access on it.
        ''' </summary>
        Public EditValues As EditValues
    End Class
    
End Namespace
