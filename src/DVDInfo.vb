''' <summary>
''' What RetrieveDVDInfo returns: the disc header read from VIDEO_TS.IFO and one IFO per title set.
''' BuildDVDInfo fills it from a clsDVD.
''' </summary>
Public Class DVDInfo
    ''' <summary>
    ''' True marks a region the disc may play in. In the tests, region mask &amp;HFE gives only
    ''' Region1 as True, so a clear mask bit means the region is allowed.
    ''' </summary>
    Public Region1 As Boolean
    Public Region2 As Boolean
    Public Region3 As Boolean
    Public Region4 As Boolean
    Public Region5 As Boolean
    Public Region6 As Boolean
    Public Region7 As Boolean
    Public Region8 As Boolean
    ''' <summary>
    ''' Matches the length of ifos in the tests, which have two title sets and two entries.
    ''' </summary>
    Public NumberOfTitleSets As Integer
    Public NumberOfVolumes As Integer
    Public SideID As Integer
    Public VolumeNumber As Integer
    ''' <summary>
    ''' One entry per title set, in the order the folder lists the IFO files rather than by title
    ''' set number.
    ''' </summary>
    Public ifos() As IFO
End Class

''' <summary>
''' The video attributes, audio tracks and subtitles of one title set.
''' </summary>
Public Class IFO
    ''' <summary>
    ''' Raw codes from the IFO, not ratios or pixel counts; the tests read 3 for one title set and 0
    ''' for the other.
    ''' </summary>
    Public Aspect_Ratio As Integer
    Public Auto_Letterbox As Boolean
    Public Auto_pan_scan As Boolean
    Public Coding_Mode As Integer
    Public Film As Boolean
    Public LetterBoxed As Boolean
    Public Resolution As Integer
    Public Video_Standard As Integer
    ''' <summary>
    ''' Either collection may be empty; the example prints "none" for a title set without subtitles.
    ''' </summary>
    Public AudioTracks As AudioTrackCollection
    Public Subtitles As SubtitleCollection
End Class

''' <summary>
''' All fields are ReadOnly and are set only by the constructor, so a track cannot be changed once
''' it is built.
''' </summary>
Public Class AudioTrack
    Public ReadOnly Application_Mode As String
    Public ReadOnly LanguageType As String
    Public ReadOnly MultiChannelExtension As Integer
    Public ReadOnly CodingMode As Integer
    ''' <summary>
    ''' NumberOfChannels is the real count, 6 or 2 in the tests, while SampleRate and Quantization
    ''' are codes: 96 kHz and 20-bit both read as 1, and the unchanged track reads as 0 for both.
    ''' </summary>
    Public ReadOnly NumberOfChannels As Integer
    Public ReadOnly SampleRate As Integer
    Public ReadOnly Quantization As Integer
    Public ReadOnly CodeExtention_Caption As Integer
    ''' <summary>
    ''' A two-letter code that clsDVD.LanguageName maps in any case; "  " maps to "Not Specified".
    ''' </summary>
    Public ReadOnly LanguageCode As String

    ''' <summary>
    ''' The arguments are positional and six of them are Integers, so swapping two of them still
    ''' compiles and silently fills the wrong fields.
    ''' </summary>
    Public Sub New(ByVal Application_Mode As String, ByVal LanguageType As String, ByVal MultiChannelExtension As Integer, _
        ByVal CodingMode As Integer, ByVal NumberOfChannels As Integer, ByVal SampleRate As Integer, _
        ByVal Quantization As Integer, ByVal CodeExtention_Caption As Integer, ByVal LanguageCode As String)
        Me.Application_Mode = Application_Mode
        Me.LanguageType = LanguageType
        Me.MultiChannelExtension = MultiChannelExtension
        Me.CodingMode = CodingMode
        Me.NumberOfChannels = NumberOfChannels
        Me.SampleRate = SampleRate
        Me.Quantization = Quantization
        Me.CodeExtention_Caption = CodeExtention_Caption
        Me.LanguageCode = LanguageCode
    End Sub
End Class

Public Class AudioTrackCollection
    Inherits List(Of AudioTrack)
End Class

''' <summary>
''' Immutable like AudioTrack: its three fields are set only here.
''' </summary>
Public Class Subtitle
    Public ReadOnly LanguageCode As String
    Public ReadOnly CodingMode As Integer
    Public ReadOnly CodeExtention As Integer

    Public Sub New(ByVal LanguageCode As String, ByVal CodingMode As Integer, ByVal CodeExtention As Integer)
        Me.LanguageCode = LanguageCode
        Me.CodingMode = CodingMode
        Me.CodeExtention = CodeExtention
    End Sub
End Class

Public Class SubtitleCollection
    Inherits List(Of Subtitle)
End Class
