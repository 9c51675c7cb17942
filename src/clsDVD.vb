' This is the base DVD class.
' This contains the structures, and basic method for both reading and writeing the information use by the IFOs.

Public Class clsDVD
#Region "Local Defines"
    ''' <summary>
    ''' Sector size in bytes. Each sector pointer read from a VTS header is multiplied by it to get
    ''' a byte offset into the file buffer. For example, a PGCI pointer of 3 gives offset 6144.
    ''' </summary>
    Private Const MAXFILESIZE As Short = 256
    Private Const ifo_SECTOR_SIZE As Short = 2048
    ''' <summary>
    ''' Byte stride between consecutive cell entries. priv_PChainInformation moves 24 bytes for each
    ''' cell number past the first, so cell 3 starts 48 bytes after cell 1.
    ''' </summary>
    Private Const ifo_CellInfoSize As Short = 24
    ''' <summary>
    ''' Upper bound that Program_Chain_Type.Initialize uses for its flat cell list, giving 49 slots
    ''' (0 to 48).
    ''' </summary>
    Private Const MAX_CellReadFromAProgramChain As Short = 48
    ''' <summary>
    ''' Upper bound that IFO_VST_Parse.Initialize uses for the chain array, giving 25 chains (0 to
    ''' 24).
    ''' </summary>
    Private Const MAX_ProgramChainInformation As Short = 24
    ''' <summary>
    ''' Sizes the title-set array to 100 slots before OpenFile runs. OpenFile re-dimensions that
    ''' array to the number of VTS files it finds, so after that this limit no longer bounds it.
    ''' </summary>
    Private Const DVD_VOB_CountLimit As Short = 99
#End Region
#Region "Data Structures"
    ''' <summary>
    ''' Holds one parsed title-set file per slot, stored 0-based. The public properties take the
    ''' title set as a 1-based index and subtract 1 before reaching this array.
    ''' </summary>
    Private mIFO_VTS_Array(DVD_VOB_CountLimit) As IFO_VST_Parse
    ''' <summary>
    ''' Disc-level values from VIDEO_TS.IFO. OpenFile fills them, and the Region and volume
    ''' properties expose them.
    ''' </summary>
    Private mIFO_VIDEOTS As IFO_VIDEOTS_Parse
    ''' <summary>
    ''' Count of title sets parsed by OpenFile. The guarded getters accept indexes 1 up to this
    ''' value and return a default outside that range. As a Byte it can count at most 255 files.
    ''' </summary>
    Private mTotNumIn_mIFO_VTS_Array As Byte
#End Region
#Region "Local Method"
    Private Sub SetCodes()


    End Sub
    ''' <summary>
    ''' Two-letter codes kept in the same order as LanguageLongNames, so a code's position is also
    ''' its name's position. The first entry, two spaces, pairs with "Not Specified", and the final
    ''' empty string pairs with "???".
    ''' </summary>
    Private Function LanguageCodes() As String()
        Dim LanguageCodeArray As String() = _
        {"  ", "aa", "ab", "af", "am", "ar", "as", _
        "ay", "az", "ba", "be", "bg", "bh", "bi", _
        "bn", "bo", "br", "ca", "co", "cs", "cy", _
        "da", "de", "dz", "el", "en", "eo", "es", _
        "et", "eu", "fa", "fi", "fj", "fo", "fr", _
        "fy", "ga", "gd", "gl", "gn", "gu", "ha", _
        "he", "hi", "hr", "hu", "hy", "ia", "id", _
        "ie", "ik", "in", "is", "it", "iu", "iw", _
        "ja", "ji", "jw", "ka", "kk", "kl", "km", _
        "kn", "ko", "ks", "ku", "ky", "la", "ln", _
        "lo", "lt", "lv", "mg", "mi", "mk", "ml", _
        "mn", "mo", "mr", "ms", "mt", "my", "na", _
        "ne", "nl", "no", "oc", "om", "or", "pa", _
        "pl", "ps", "pt", "qu", "rm", "rn", "ro", _
        "ru", "rw", "sa", "sd", "sg", "sh", "si", _
        "sk", "sl", "sm", "sn", "so", "sq", "sr", _
        "ss", "st", "su", "sv", "sw", "ta", "te", _
        "tg", "th", "ti", "tk", "tl", "tn", "to", _
        "tr", "ts", "tt", "tw", "ug", "uk", "ur", _
        "uz", "vi", "vo", "wo", "xh", "yi", "yo", _
        "za", "zh", "zu", _
        ""}
        Return LanguageCodeArray

    End Function
    ''' <summary>
    ''' Names kept in step with LanguageCodes, one per code. Some names appear twice because two
    ''' codes share them, for example "Hebrew" for both "he" and "iw" and "Indonesian" for "id" and
    ''' "in". To add a language, insert the code and the name at the same position in both arrays.
    ''' </summary>
    Private Function LanguageLongNames() As String()
        Dim LanguageNameArray As String() = _
        {"Not Specified", "Afar", "Abkhazian", "Afrikaans", "Amharic", "Arabic", _
        "Assamese", "Aymara", "Azerbaijani", "Bashkir", "Byelorussian", "Bulgarian", _
        "Bihari", "Bislama", "Bengali; Bangla", "Tibetan", "Breton", "Catalan", _
        "Corsican", "Czech(Ceske)", "Welsh", "Dansk", "Deutsch", "Bhutani", _
        "Greek", "English", "Esperanto", "Espanol", "Estonian", "Basque", _
        "Persian", "Suomi", "Fiji", "Faroese", "Francais", "Frisian", _
        "Irish", "Scots Gaelic", "Galician", "Guarani", "Gujarati", "Hausa", _
        "Hebrew", "Hindi", "Hrvatski", "Magyar", "Armenian", "Interlingua", _
        "Indonesian", "Interlingue", "Inupiak", "Indonesian", "Islenska", "Italiano", _
        "Inuktitut", "Hebrew", "Japanese", "Yiddish", "Javanese", "Georgian", _
        "Kazakh", "Greenlandic", "Cambodian", "Kannada", "Korean", "Kashmiri", _
        "Kurdish", "Kirghiz", "Latin", "Lingala", "Laothian", "Lithuanian", _
        "Latvian, Lettish", "Malagasy", "Maori", "Macedonian", "Malayalam", "Mongolian", _
        "Moldavian", "Marathi", "Malay", "Maltese", "Burmese", "Nauru", _
        "Nepali", "Nederlands", "Norsk", "Occitan", "(Afan) Oromo", "Oriya", _
        "Punjabi", "Polish", "Pashto, Pushto", "Portugues", "Quechua", "Rhaeto-Romance", _
        "Kirundi", "Romanian", "Russian", "Kinyarwanda", "Sanskrit", "Sindhi", _
        "Sangho", "Serbo-Croatian", "Sinhalese", "Slovak", "Slovenian", "Samoan", _
        "Shona", "Somali", "Albanian", "Serbian", "Siswati", "Sesotho", _
        "Sundanese", "Svenska", "Swahili", "Tamil", "Telugu", "Tajik", _
        "Thai", "Tigrinya", "Turkmen", "Tagalog", "Setswana", "Tonga", _
        "Turkish", "Tsonga", "Tatar", "Twi", "Uighur", "Ukrainian", _
        "Urdu", "Uzbek", "Vietnamese", "Volapuk", "Wolof", "Xhosa", _
        "Yiddish", "Yoruba", "Zhuang", "Chinese", "Zulu", _
        "???"}
        Return LanguageNameArray

    End Function

    ''' <summary>
    ''' Scans the code list and returns the name at the matching position. The input is lower-cased,
    ''' so "EN" and "en" match alike. For "en" the match is the 26th code, so count is 26 and index
    ''' 25 gives "English". An empty string matches the last entry and gives "???". If nothing
    ''' matches, the loop ends without Return and the result is Nothing. A Nothing argument makes
    ''' ToLower throw.
    ''' </summary>
    Public Function LanguageName(ByVal LanguageCode As String) As String
        Dim count As Integer = 0
        Dim code As String
        For Each code In LanguageCodes()
            count += 1
            If code = LanguageCode.ToLower() Then
                Return LanguageLongNames()(count - 1)
            End If
        Next

    End Function

    ''' <summary>
    ''' Grows items so that upper is a valid index. The entries already there are kept, and an
    ''' array that is long enough is left as it is.
    ''' </summary>
    Private Shared Sub GrowTo(Of T)(ByRef items() As T, ByVal upper As Integer)
        ' ReDim Preserve also allocates when items is Nothing. New slots take default values, so
        ' added structure entries get Nothing for their own inner arrays and zero for their
        ' numbers.
        If items Is Nothing OrElse items.Length <= upper Then ReDim Preserve items(upper)
    End Sub

#End Region
#Region "Data Exposure"

    ''' <summary>
    ''' One parsed VTS IFO file. It holds the header fields and sector pointers read by ParseVTS,
    ''' the menu and title attributes for video, audio and sub-pictures, and the program chains with
    ''' their chapters and cells. The sector pointers count 2048-byte sectors from the start of the
    ''' file.
    ''' </summary>
    Private Structure IFO_VST_Parse
        Dim IFO_FileName As String
        Dim FileType_Header As String
        Dim LastSectorOfTitle As Integer
        Dim LastSectorOfIFO As Integer
        Dim VSTCategory As Integer
        Dim VersionNumber As Integer
        Dim EndByteAddress_VTS_MAT As Integer
        Dim StartSector_MenuVOB As Integer
        Dim StartSector_TitleVOB As Integer
        Dim SectorPointer_VTS_PTT_SRPT As Integer
        Dim SectorPointer_VTS_PGCI As Integer
        Dim SectorPointer_VTSM_PGCI_UT As Integer
        Dim SectorPointer_VTS_TMAPTI As Integer
        Dim SectorPointer_VSTM_C_ADT As Integer
        Dim SectorPointer_VSTM_VOBU_ADMAP As Integer
        Dim SectorPointer_VST_C_ADT As Integer
        Dim SectorPointer_VTS_VOBU_ADMAP As Integer
        Dim NumberOfProgramChains As Integer
        Dim ProgramChainInformation() As Program_Chain_Type
        Dim VideoAtt_VSTM_VOBS As VideoAtt_VTS_VOBS_Type
        Dim NumOfAudioStreamsIn_VTSM_VOBS As Integer
        Dim AudioAtt_VTSM_VOBS() As AudioAtt_VTSM_VTS_Type
        Dim NumSubPictureStreams_VTSM_VOBS As Integer
        Dim SubPictureAtt_VTSM_VOBS As SubPictureAtt_VTSM_VTS_Type
        Dim VideoAtt_VTS_VOBS As VideoAtt_VTS_VOBS_Type
        Dim NumAudioStreams_VTS_VOBS As Integer
        Dim AudioAtt_VTS_VOBS() As AudioAtt_VTSM_VTS_Type
        Dim NumSubPictureStreams_VTS_VOBS As Integer
        Dim SubPictureAtt_VTS_VOBS() As SubPictureAtt_VTSM_VTS_Type
        Dim IFO_VTS_Array() As SubPictureAtt_VTSM_VTS_Type

        ''' <summary>
        ''' Sizes the inner arrays to fixed upper bounds: 25 chains, 9 audio slots per list, 33
        ''' sub-picture slots and 100 entries. ParseVTS re-dimensions the chain and title stream
        ''' arrays itself from the counts it reads.
        ''' </summary>
        Public Sub Initialize()
            ReDim ProgramChainInformation(MAX_ProgramChainInformation)
            ReDim AudioAtt_VTSM_VOBS(8)
            ReDim AudioAtt_VTS_VOBS(8)
            ReDim SubPictureAtt_VTS_VOBS(32)
            ReDim IFO_VTS_Array(DVD_VOB_CountLimit)
        End Sub
    End Structure

    ''' <summary>
    ''' Sub-picture stream attributes. ParseVTS fills LanguageCode and CodeExtention from a 6-byte
    ''' entry. CodingMode changes only through SubCodingMode.
    ''' </summary>
    Private Structure SubPictureAtt_VTSM_VTS_Type
        Dim CodingMode As Integer
        Dim LanguageCode As String
        Dim CodeExtention As Integer
    End Structure

    ''' <summary>
    ''' Video attributes unpacked from two bytes by priv_VideoAtt_VTS_VOBS. The integer fields hold
    ''' the raw bit-field numbers, with no mapping to ratios, standards or sizes.
    ''' </summary>
    Private Structure VideoAtt_VTS_VOBS_Type
        Dim No_Auto_Letterbox As Boolean
        Dim No_Auto_pan_scan As Boolean
        Dim Aspect_Ratio As Integer
        Dim Video_Standard As Integer
        Dim Coding_Mode As Integer
        Dim Film As Boolean
        Dim LetterBoxed As Boolean
        Dim Resolution As Integer
        Dim bitrate As Integer
        Dim foo As Integer
    End Structure

    ''' <summary>
    ''' Audio stream attributes unpacked by priv_AudioAtt_VTSM_VTS. Most fields hold raw bit-field
    ''' numbers. NumberOfChannels is already the stored bits plus one.
    ''' </summary>
    Private Structure AudioAtt_VTSM_VTS_Type
        Dim Application_Mode As Integer
        Dim LanguageType As Integer
        Dim MultiChannelExtension As Integer
        Dim CodingMode As Integer
        Dim NumberOfChannels As Integer
        Dim SampleRate As Integer
        Dim Quantization As Integer
        Dim CodeExtention_Caption As Integer
        Dim LanguageCode As String
    End Structure

    ''' <summary>
    ''' A program chain. Chapter holds one entry per program, and PChainInformation lists every cell
    ''' of the chain in order. A chapter owns a contiguous run of that list, located by summing
    ''' NumberofCells over the chapters before it. Every cell and chapter-time property depends on
    ''' that sum.
    ''' </summary>
    Private Structure Program_Chain_Type
        Dim NumberOfPrograms As Integer
        Dim NumberOfCells As Integer
        Dim Chapter() As Chapter_Type
        Dim PlayBackTime As DVD_Time_Type
        Dim PChainInformation() As PGC_Cell_Info_Type
        ''' <summary>
        ''' Sizes the flat cell list to 49 slots. ParseVTS sizes it to NumberOfCells + 1 instead.
        ''' </summary>
        Public Sub Initialize()
            ReDim PChainInformation(MAX_CellReadFromAProgramChain)
        End Sub
    End Structure
    ''' <summary>
    ''' One chapter (program) of a chain. Cell is a per-chapter copy of its cells, indexed from 0;
    ''' the cell setters write it together with the flat list. LBAStart, LBAEnd and
    ''' ChapterPlayBackTime are only written by setters; the matching getters compute from cells.
    ''' </summary>
    Private Structure Chapter_Type
        Dim NumberofCells As Integer
        Dim ChapterPlayBackTime As DVD_Time_Type
        Dim Cell() As PGC_Cell_Info_Type
        Dim LBAStart As Integer
        Dim LBAEnd As Integer
    End Structure

    ''' <summary>
    ''' A time as hours, minutes, seconds and a frame count. frame / framerate gives the fractional
    ''' second; for example, 15 frames at 25 gives 0.6 s.
    ''' </summary>
    Private Structure DVD_Time_Type
        Dim hours As Integer
        Dim minutes As Integer
        Dim seconds As Integer
        Dim frame As Integer
        Dim framerate As Double
    End Structure


    ''' <summary>
    ''' One cell. LBAStart and LBAEnd are sector numbers; multiply by 2048 for byte addresses.
    ''' </summary>
    Private Structure PGC_Cell_Info_Type
        Dim Interleaved As Boolean
        Dim CellPlayBackTime As DVD_Time_Type
        Dim LBAStart As Integer
        Dim LBAEnd As Integer
    End Structure

    Private Structure VTS_PTT_SRPT
        Dim PackedString As String
        Dim NumberOfTitles As Integer
        Dim EndAddress_VST_PTT As Integer
        Dim OffsetTo_PPT As Integer
    End Structure

    ''' <summary>
    ''' Disc-level data from VIDEO_TS.IFO. A Region flag is True when ParseVIDEO_TS found that
    ''' region's mask bit cleared.
    ''' </summary>
    Private Structure IFO_VIDEOTS_Parse
        Dim Region1 As Boolean
        Dim Region2 As Boolean
        Dim Region3 As Boolean
        Dim Region4 As Boolean
        Dim Region5 As Boolean
        Dim Region6 As Boolean
        Dim Region7 As Boolean
        Dim Region8 As Boolean
        Dim NumberOfVolumes As Integer
        Dim VolumeNumber As Integer
        Dim SideID As Integer
        Dim NumberOfTitleSets As Integer
    End Structure

    ''' <summary>
    ''' The Region properties read and write only the in-memory copy filled by OpenFile. Setting one
    ''' does not touch any file.
    ''' </summary>
    Public Property Region1() As Boolean
        Get
            Return mIFO_VIDEOTS.Region1
        End Get
        Set(ByVal Value As Boolean)
            mIFO_VIDEOTS.Region1 = Value
        End Set
    End Property
    Public Property Region2() As Boolean
        Get
            Return mIFO_VIDEOTS.Region2
        End Get
        Set(ByVal Value As Boolean)
            mIFO_VIDEOTS.Region2 = Value
        End Set
    End Property
    Public Property Region3() As Boolean
        Get
            Return mIFO_VIDEOTS.Region3
        End Get
        Set(ByVal Value As Boolean)
            mIFO_VIDEOTS.Region3 = Value
        End Set
    End Property
    Public Property Region4() As Boolean
        Get
            Return mIFO_VIDEOTS.Region4
        End Get
        Set(ByVal Value As Boolean)
            mIFO_VIDEOTS.Region4 = Value
        End Set
    End Property
    Public Property Region5() As Boolean
        Get
            Return mIFO_VIDEOTS.Region5
        End Get
        Set(ByVal Value As Boolean)
            mIFO_VIDEOTS.Region5 = Value
        End Set
    End Property
    Public Property Region6() As Boolean
        Get
            Return mIFO_VIDEOTS.Region6
        End Get
        Set(ByVal Value As Boolean)
            mIFO_VIDEOTS.Region6 = Value
        End Set
    End Property

    Public Property Region7() As Boolean
        Get
            Return mIFO_VIDEOTS.Region7
        End Get
        Set(ByVal Value As Boolean)
            mIFO_VIDEOTS.Region7 = Value
        End Set
    End Property
    Public Property Region8() As Boolean
        Get
            Return mIFO_VIDEOTS.Region8
        End Get
        Set(ByVal Value As Boolean)
            mIFO_VIDEOTS.Region8 = Value
        End Set
    End Property

    'The following properties are used to get the Number of IFO files that are on a title to create the
    'number IFO timemaps that are stored in a file.


    Public Property NumberOfTitleSets() As Integer
        Get
            Return mIFO_VIDEOTS.NumberOfTitleSets
        End Get
        Set(ByVal Value As Integer)
            mIFO_VIDEOTS.NumberOfTitleSets = Value
        End Set
    End Property
    ''' <summary>
    ''' Volume count, volume number and side come from ParseVIDEO_TS. As with the Region properties,
    ''' the setters change only memory.
    ''' </summary>
    Public Property NumberOfVolumes() As Integer
        Get
            Return mIFO_VIDEOTS.NumberOfVolumes
        End Get
        Set(ByVal Value As Integer)
            mIFO_VIDEOTS.NumberOfVolumes = Value
        End Set
    End Property
    Public Property SideID() As Integer
        Get
            Return mIFO_VIDEOTS.SideID
        End Get
        Set(ByVal Value As Integer)
            mIFO_VIDEOTS.SideID = Value
        End Set
    End Property
    Public Property VolumeNumber() As Integer
        Get
            Return mIFO_VIDEOTS.VolumeNumber
        End Get
        Set(ByVal Value As Integer)
            mIFO_VIDEOTS.VolumeNumber = Value
        End Set
    End Property

#Region "IFO_AudioRead"
    ''' <summary>
    ''' Default property, so an instance indexed as obj(i) returns the title-stream audio count of
    ''' title set i. The index is 1-based. 0, or anything above NumberIFOread, returns 0 instead of
    ''' failing.
    ''' </summary>
    Default Public Property Number_of_audio_tracks(ByVal Index As Byte) As Integer
        Get
            Number_of_audio_tracks = 0
            If Index <= mTotNumIn_mIFO_VTS_Array And Index > 0 Then
                Index -= 1
                Number_of_audio_tracks = mIFO_VTS_Array(Index).NumAudioStreams_VTS_VOBS
            End If

        End Get
        Set(ByVal Value As Integer)
            ' The setter has no range check. Index - 1 mixes a Byte with an Integer, so Index 0
            ' yields -1 and the array access throws.
            mIFO_VTS_Array(Index - 1).NumAudioStreams_VTS_VOBS = Value
        End Set
    End Property

#End Region

#Region "IFO VideoRead"
    'Video
    Public Property No_Auto_Letterbox(ByVal Index As Byte) As Boolean
        Get
            ' Index is 1-based and unchecked in all the video properties. Because Index is a Byte,
            ' 0 cannot be decremented and raises an overflow. An index above the file count throws
            ' once OpenFile has sized the array.
            Index -= 1

            Return mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.No_Auto_Letterbox
        End Get
        Set(ByVal Value As Boolean)
            Index -= 1
            mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.No_Auto_Letterbox = Value
        End Set
    End Property

    Public Property No_Auto_pan_scan(ByVal Index As Byte) As Boolean
        Get
            Index -= 1

            Return mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.No_Auto_pan_scan
        End Get
        Set(ByVal Value As Boolean)
            Index -= 1
            mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.No_Auto_pan_scan = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the raw 2-bit value from bits 3-2 of the first video byte, 0 to 3. No mapping to a
    ''' ratio happens here.
    ''' </summary>
    Public Property Aspect_Ratio(ByVal Index As Byte) As Integer
        Get
            Index -= 1

            Return mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.Aspect_Ratio
        End Get
        Set(ByVal Value As Integer)
            Index -= 1
            mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.Aspect_Ratio = Value
        End Set
    End Property

    ''' <summary>
    ''' Raw 2-bit value from bits 5-4 of the first video byte.
    ''' </summary>
    Public Property Video_Standard(ByVal Index As Byte) As Integer
        Get
            Index -= 1

            Return mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.Video_Standard
        End Get
        Set(ByVal Value As Integer)
            Index -= 1
            mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.Video_Standard = Value
        End Set
    End Property

    ''' <summary>
    ''' Raw 2-bit value from bits 7-6 of the first video byte. This is separate from the audio
    ''' AudCodingMode property.
    ''' </summary>
    Public Property Coding_Mode(ByVal Index As Byte) As Integer
        Get
            Index -= 1

            Return mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.Coding_Mode
        End Get
        Set(ByVal Value As Integer)
            Index -= 1
            mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.Coding_Mode = Value
        End Set
    End Property

    ''' <summary>
    ''' True when bit 0 of the second video byte was set during parsing.
    ''' </summary>
    Public Property Film(ByVal Index As Byte) As Boolean

        Get
            Index -= 1

            Return mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.Film
        End Get
        Set(ByVal Value As Boolean)
            Index -= 1
            mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.Film = Value
        End Set
    End Property

    ''' <summary>
    ''' True when bit 1 of the second video byte was set during parsing.
    ''' </summary>
    Public Property LetterBoxed(ByVal Index As Byte) As Boolean

        Get
            Index -= 1

            Return mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.LetterBoxed
        End Get
        Set(ByVal Value As Boolean)
            Index -= 1
            mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.LetterBoxed = Value
        End Set
    End Property

    ''' <summary>
    ''' Raw 2-bit value from bits 3-2 of the second video byte, 0 to 3.
    ''' </summary>
    Public Property Resolution(ByVal Index As Byte) As Integer

        Get
            Index -= 1

            Return mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.Resolution
        End Get
        Set(ByVal Value As Integer)
            Index -= 1
            mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.Resolution = Value
        End Set
    End Property

    Public Property bitrate(ByVal Index As Byte) As Integer

        Get
            Index -= 1

            Return mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.bitrate
        End Get
        Set(ByVal Value As Integer)
            Index -= 1
            mIFO_VTS_Array(Index).VideoAtt_VTS_VOBS.bitrate = Value
        End Set
    End Property


    'Audio
    Public Property Application_Mode(ByVal vIndex As Byte, ByVal aIndex As Byte) As Integer

        Get
            ' vIndex is the 1-based title set and aIndex the 0-based stream within it; only vIndex
            ' is decremented. The getter needs the stream to exist. For example, stream 0 of title
            ' set 1 is AudioAtt_VTS_VOBS(0) of slot 0.
            vIndex -= 1

            Return mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).Application_Mode
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            ' The stream array grows to hold aIndex; the streams above it are kept.
            GrowTo(mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS, aIndex)
            mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).Application_Mode = Value
        End Set
    End Property

    Public Property LanguageType(ByVal vIndex As Byte, ByVal aIndex As Byte) As Integer

        Get
            vIndex -= 1

            Return mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).LanguageType
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS, aIndex)
            mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).LanguageType = Value
        End Set
    End Property

    Public Property MultiChannelExtension(ByVal vIndex As Byte, ByVal aIndex As Byte) As Integer

        Get
            vIndex -= 1

            Return mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).MultiChannelExtension
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS, aIndex)
            mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).MultiChannelExtension = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the stream's CodingMode, the raw 3-bit value 0 to 7 from bits 7-5 of the entry's first
    ''' byte.
    ''' </summary>
    Public Property AudCodingMode(ByVal vIndex As Byte, ByVal aIndex As Byte) As Integer

        Get
            vIndex -= 1

            Return mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).CodingMode
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS, aIndex)
            mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).CodingMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the channel count itself, so a parsed value ranges from 1 to 8.
    ''' </summary>
    Public Property NumberOfChannels(ByVal vIndex As Byte, ByVal aIndex As Byte) As Integer

        Get
            vIndex -= 1

            Return mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).NumberOfChannels
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS, aIndex)
            mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).NumberOfChannels = Value
        End Set
    End Property

    ''' <summary>
    ''' Raw 2-bit value from bits 5-4 of the entry's second byte.
    ''' </summary>
    Public Property SampleRate(ByVal vIndex As Byte, ByVal aIndex As Byte) As Integer

        Get
            vIndex -= 1

            Return mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).SampleRate
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS, aIndex)
            mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).SampleRate = Value
        End Set
    End Property

    ''' <summary>
    ''' Raw 2-bit value from bits 7-6 of the entry's second byte.
    ''' </summary>
    Public Property Quantization(ByVal vIndex As Byte, ByVal aIndex As Byte) As Integer

        Get
            vIndex -= 1

            Return mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).Quantization
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS, aIndex)
            mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).Quantization = Value
        End Set
    End Property

    Public Property CodeExtention_Caption(ByVal vIndex As Byte, ByVal aIndex As Byte) As Integer

        Get
            vIndex -= 1

            Return mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).CodeExtention_Caption
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            ' Unlike the audio setters above, this one does not call GrowTo. aIndex must already
            ' lie inside the stream array, as it does after ParseVTS or an earlier growing setter,
            ' and a Nothing array makes the access throw.
            mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).CodeExtention_Caption = Value
        End Set
    End Property
    Public Property AudLanguageCode(ByVal vIndex As Byte, ByVal aIndex As Byte) As String
        Get
            vIndex -= 1
            Return mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).LanguageCode
        End Get
        Set(ByVal Value As String)
            vIndex -= 1
            ' Also writes without growing the array. The parsed value is the two characters from
            ' bytes 2 and 3 of the audio entry, which LanguageName can turn into a full name.
            mIFO_VTS_Array(vIndex).AudioAtt_VTS_VOBS(aIndex).LanguageCode = Value
        End Set
    End Property

    'Sub Pictures

    ' SubPictureAtt_VTS_VOBS.CodingMode = 0 if an empty SubPicture Track.
    ' SubPictureAtt_VTS_VOBS.CodingMode = 1 if a RLE type Run-length encoding 
    Public Property SubCodingMode(ByVal vIndex As Byte, ByVal sIndex As Byte) As Integer

        Get
            vIndex -= 1

            ' sIndex is 0-based. The parsed list holds NumSubPictureStreams_VTS_VOBS entries. The
            ' parser does not fill CodingMode, so it reads 0 unless set here.
            Return mIFO_VTS_Array(vIndex).SubPictureAtt_VTS_VOBS(sIndex).CodingMode
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            ' The stream array grows to hold sIndex; the streams above it are kept.
            GrowTo(mIFO_VTS_Array(vIndex).SubPictureAtt_VTS_VOBS, sIndex)
            mIFO_VTS_Array(vIndex).SubPictureAtt_VTS_VOBS(sIndex).CodingMode = Value
        End Set
    End Property
    Public Property SubLanguageCode(ByVal vIndex As Byte, ByVal sIndex As Byte) As String
        Get
            vIndex -= 1
            Return mIFO_VTS_Array(vIndex).SubPictureAtt_VTS_VOBS(sIndex).LanguageCode
        End Get
        Set(ByVal Value As String)
            vIndex -= 1
            ' No GrowTo here, so sIndex must already be inside the existing sub-picture array.
            mIFO_VTS_Array(vIndex).SubPictureAtt_VTS_VOBS(sIndex).LanguageCode = Value
        End Set
    End Property

    Public Property CodeExtention(ByVal vIndex As Byte, ByVal sIndex As Byte) As Integer

        Get
            vIndex -= 1

            Return mIFO_VTS_Array(vIndex).SubPictureAtt_VTS_VOBS(sIndex).CodeExtention
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            ' Holds the byte at offset 5 of the 6-byte sub-picture entry, as written by
            ' priv_SubPictureAtt_VTSM_VTS.
            mIFO_VTS_Array(vIndex).SubPictureAtt_VTS_VOBS(sIndex).CodeExtention = Value
        End Set
    End Property

    'ProgramChain Information

    ' Used for The PlayBackTime of each programChain
    Public Property PChainPlaybackTimeHours(ByVal vIndex As Byte, ByVal pIndex As Byte) As Integer

        Get
            vIndex -= 1

            ' pIndex is the 0-based chain. The hours come from the chain header's BCD time byte,
            ' converted by priv_HexTimeToDecTime; a stored &H02 gives 2.
            Return mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PlayBackTime.hours
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            ' The chain array grows to hold pIndex; the chains above it keep their Chapter and cell
            ' arrays.
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation, pIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PlayBackTime.hours = Value
        End Set
    End Property

    Public Property PChainPlaybackTimeMinutes(ByVal vIndex As Byte, ByVal pIndex As Byte) As Integer

        Get
            vIndex -= 1

            Return mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PlayBackTime.minutes
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation, pIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PlayBackTime.minutes = Value
        End Set
    End Property

    Public Property PChainPlaybackTimeSeconds(ByVal vIndex As Byte, ByVal pIndex As Byte) As Integer

        Get
            vIndex -= 1

            Return mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PlayBackTime.seconds
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation, pIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PlayBackTime.seconds = Value
        End Set
    End Property

    Public Property PChainPlaybackTimeframe(ByVal vIndex As Byte, ByVal pIndex As Byte) As Integer

        Get
            vIndex -= 1

            ' The parser never reads a frame value for the chain, so after parsing this returns 0
            ' unless the setter stored one.
            Return mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PlayBackTime.frame
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation, pIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PlayBackTime.frame = Value
        End Set
    End Property

    ' A Cell is a Group of Pictures
    Public Property Interleaved(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal cIndex As Byte) As Integer

        Get
            vIndex -= 1

            ' cIndex indexes the chain's flat cell list directly, not a cell within a chapter as
            ' the Cell properties do. CType turns the stored Boolean into -1 for True and 0 for
            ' False.
            Return CType(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(cIndex).Interleaved, Integer)
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            Try
                ' CBool makes any nonzero Value True. If the cell list is Nothing or too short,
                ' the assignment throws. The catch then resizes the list to upper bound cIndex,
                ' keeping earlier cells, and writes again.
                mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(cIndex).Interleaved = CBool(Value)
            Catch
                ReDim Preserve mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(cIndex)
                mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(cIndex).Interleaved = CBool(Value)
            End Try
        End Set
    End Property

    ' A Chapter is a Title or better thought of as a Section
    Public Property NumberofCellsperChapter(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal chIndex As Byte) As Integer

        Get
            vIndex -= 1

            ' Number of cells in chapter chIndex (0-based) of chain pIndex. ParseVTS derives it
            ' from the program map in priv_ProgramChainInfoCellCount. These counts drive the
            ' flat-index sums in every Cell and Chapter time property, so they must be set before
            ' those properties are used.
            Return mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).NumberofCells
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            ' The chapter array grows to hold chIndex; the chapters after it are kept.
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter, chIndex)

            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).NumberofCells = Value
        End Set
    End Property


    ' There is no information to say that these is the end of a chapter, 
    ' the only information is the total amount of cells per title (program chain)
    ' and the total amount of cells per chapter
    ' To get the total amount of time (length in time) of a chapter you must look up all the 
    ' cells that below to this chapter and add them together

    Private Function CalChapterTotalLength(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal chIndex As Byte) As Double
        Dim TotalNumCells As Integer
        Dim numCells As Integer
        TotalNumCells = 0
        ' vIndex arrives already 0-based from the Chapter getters. The loop leaves TotalNumCells
        ' at the flat index of the chapter's first cell. For chapters of 3, 2 and 4 cells with
        ' chIndex 2, it is 3 + 2 = 5.
        For count As Integer = 0 To chIndex
            If count <> chIndex Then
                numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                TotalNumCells += numCells
            End If
        Next
        Dim hours As Integer
        Dim minutes As Integer
        Dim seconds As Integer
        Dim frame As Integer
        Dim framerate As Double
        Dim TotalTime As Double
        TotalTime = 0
        ' Only chapter 0's Cell array decides the branch. When it is set, each chapter is read
        ' from its own Cell array, which must then hold NumberofCells entries, and its times are
        ' copied into the flat list. Otherwise the times come straight from the flat list, for
        ' example slots 5 to 8 in the case above.
        If Not mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(0).Cell Is Nothing Then ' read Cell information if it has already been recorded.
            For count As Integer = 0 To mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).NumberofCells - 1
                hours = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell(count).CellPlayBackTime.hours
                minutes = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell(count).CellPlayBackTime.minutes
                seconds = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell(count).CellPlayBackTime.seconds
                frame = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell(count).CellPlayBackTime.frame
                framerate = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell(count).CellPlayBackTime.framerate
                ' Each cell adds its whole seconds plus frame / framerate. For example, 0 h 1 m 30
                ' s with 15 frames at 25 adds 90.6. A cell whose framerate is still 0 gives
                ' Infinity or NaN, which the callers cannot turn into a TimeSpan.
                TotalTime += hours * 60 * 60 + minutes * 60 + seconds + (frame / framerate)

                ' This write cell information to the misplace program chain in IFO_VTS_Array()
                mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells + count).CellPlayBackTime.hours = hours
                ' The copy writes the same run the Else branch reads, so the flat list agrees with
                ' the per-chapter cells afterwards. The flat list must already reach index
                ' TotalNumCells + count.
                mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells + count).CellPlayBackTime.minutes = minutes
                mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells + count).CellPlayBackTime.seconds = seconds
                mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells + count).CellPlayBackTime.frame = frame
                mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells + count).CellPlayBackTime.framerate = framerate
            Next
        Else ' if Cell information has not been yet recorded, use cells recorded in PChainInformation
            For count As Integer = TotalNumCells To (TotalNumCells + mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).NumberofCells - 1)
                hours = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(count).CellPlayBackTime.hours
                minutes = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(count).CellPlayBackTime.minutes
                seconds = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(count).CellPlayBackTime.seconds
                frame = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(count).CellPlayBackTime.frame
                framerate = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(count).CellPlayBackTime.framerate
                TotalTime += hours * 60 * 60 + minutes * 60 + seconds + (frame / framerate)
            Next
        End If

        Return TotalTime

    End Function
    Public Property ChapterPlaybackTimeHours(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal cIndex As Byte) As Integer
        Get
            Dim Total_Time As Double
            Dim ChapterTimeSpan As TimeSpan
            vIndex -= 1
            Total_Time = CalChapterTotalLength(vIndex, pIndex, cIndex)
            ' Seconds become ticks at 10^7 per second, and Hours is the TimeSpan's hour component.
            ' For example, 3725.5 s gives 1 h 2 m 5 s 500 ms. A length of 24 hours or more wraps,
            ' because whole days are split off into Days.
            ChapterTimeSpan = New TimeSpan(CLng(Total_Time * (10 ^ 7)))

            Return ChapterTimeSpan.Hours
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter, cIndex)
            ' Stores into ChapterPlayBackTime, which the getter above does not read; the getter
            ' recomputes from the cells on each call.
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(cIndex).ChapterPlayBackTime.hours = Value
        End Set
    End Property

    Public Property ChapterPlaybackTimeMinutes(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal cIndex As Byte) As Integer
        Get
            Dim Total_Time As Double
            Dim ChapterTimeSpan As TimeSpan
            vIndex -= 1
            Total_Time = CalChapterTotalLength(vIndex, pIndex, cIndex)
            ' Same computation as the hours getter; 3725.5 s gives Minutes 2.
            ChapterTimeSpan = New TimeSpan(CLng(Total_Time * (10 ^ 7)))

            Return ChapterTimeSpan.Minutes
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter, cIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(cIndex).ChapterPlayBackTime.minutes = Value
        End Set
    End Property

    Public Property ChapterPlaybackTimeSeconds(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal cIndex As Byte) As Integer
        Get
            Dim Total_Time As Double
            Dim ChapterTimeSpan As TimeSpan
            vIndex -= 1
            Total_Time = CalChapterTotalLength(vIndex, pIndex, cIndex)
            ' Same computation; 3725.5 s gives Seconds 5.
            ChapterTimeSpan = New TimeSpan(CLng(Total_Time * (10 ^ 7)))

            Return ChapterTimeSpan.Seconds
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter, cIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(cIndex).ChapterPlayBackTime.seconds = Value

        End Set
    End Property

    Public ReadOnly Property ChapterPlaybackTimeframeinSeconds(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal cIndex As Byte) As Double
        Get
            Dim Total_Time As Double
            Dim ChapterTimeSpan As TimeSpan
            vIndex -= 1
            Total_Time = CalChapterTotalLength(vIndex, pIndex, cIndex)
            ChapterTimeSpan = New TimeSpan(CLng(Total_Time * (10 ^ 7)))

            ' Returns the TimeSpan's millisecond component, 0 to 999, rather than a count of
            ' seconds. For 3725.5 s it returns 500.
            Return ChapterTimeSpan.Milliseconds
        End Get
    End Property

    Public Property ChapterPlaybackTimeframe(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal chIndex As Byte) As Integer
        Get
            ' read Cell frame read from program chain
            vIndex -= 1
            Dim TotalNumCells As Integer
            Dim numCells As Integer
            TotalNumCells = 0
            ' Locates the chapter's first flat cell with the same prefix sum as
            ' CalChapterTotalLength. It always reads the flat list, whichever cell arrays exist.
            For count As Integer = 0 To chIndex
                If count <> chIndex Then
                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                End If
            Next
            Dim frame As Integer
            Dim TotalFrame As Integer
            TotalFrame = 0
            For count As Integer = TotalNumCells To (TotalNumCells + mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).NumberofCells - 1)
                ' Must Include the Framerate of each Cell because the different Cells can have a different framerate
                frame = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(count).CellPlayBackTime.frame
                ' Frames are added as plain counts, whatever each cell's rate. For example, cells
                ' with 10, 0 and 24 frames give 34.
                TotalFrame += frame
            Next
            Return TotalFrame
        End Get
        Set(ByVal Value As Integer)
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter, chIndex)
            ' Stores into ChapterPlayBackTime.frame, which the getter does not read.
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).ChapterPlayBackTime.frame = Value
        End Set
    End Property

    ' Cell Information is listed by a sequential value order (cells are in order) if a multiple program chain reads a cell twice just
    ' after another the cell that's a copy is still listed in a sequential order 

    ' Not only a Cell can have a PlayBackTime but a chapter can have a playback time made up of multiple Cells too.
    ' a Program Chain can have a playback time made upa of multiple Cells also.
    '' If the time that is recorded is a little off then it will be up to anouther program that accesses this class
    '' to do a time correction to compensate

    ' There is no # of Cell that says "This Cell belongs to this chapter" if there were the it would make life much easier 
    ' to understand.

    '' Why is both the Program_Chain_Type and Chapter_Type needed?
    '' Using a VLC to play a DVD in "DVD with menu" mode then you'll see a menu screen that has "A play all" option but there is
    '' more than one PGC that has been made to handle all of the "A" options. This means that a program chain may be a collection of 
    '' chapters instead of just one chapter that has been broken up to insert menus and cool audio track from a BD or 
    '' cut commentary about the movie from a BD.. 

    ' Cell Playback Time does not equal Chapter playback time
    Public Property CellPlaybackTimeHours(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal chIndex As Byte, ByVal ceIndex As Byte) As Integer
        Get
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0

            vIndex -= 1
            ' The flat index is the cell count of all earlier chapters plus ceIndex. With chapters
            ' of 3 and 2 cells, chIndex 1 and ceIndex 1 give 3 + 1 = 4. The same loop recurs in
            ' every Cell and offset property below.
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next
            Return mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).CellPlayBackTime.hours
        End Get
        Set(ByVal Value As Integer)
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0
            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next
            ' Writes both the flat list at the computed slot and the chapter's own Cell array at
            ' ceIndex, growing each as needed, so the two views hold the same value.
            ' CalChapterTotalLength reads whichever one exists.
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation, TotalNumCells)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).CellPlayBackTime.hours = Value
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell, ceIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell(ceIndex).CellPlayBackTime.hours = Value
        End Set
    End Property

    Public Property CellPlaybackTimeMinutes(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal chIndex As Byte, ByVal ceIndex As Byte) As Integer
        Get
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0

            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next
            ' Reads only the flat list, at the slot given by the prefix sum.
            Return mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).CellPlayBackTime.minutes
        End Get
        Set(ByVal Value As Integer)
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0
            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation, TotalNumCells)
            ' As with hours, the flat slot and the per-chapter cell are written together to keep
            ' them equal.
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).CellPlayBackTime.minutes = Value

            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell, ceIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell(ceIndex).CellPlayBackTime.minutes = Value
        End Set
    End Property

    Public Property CellPlaybackTimeSeconds(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal chIndex As Byte, ByVal ceIndex As Byte) As Integer
        Get
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0

            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next

            Return mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).CellPlayBackTime.seconds
        End Get
        Set(ByVal Value As Integer)
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0
            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next

            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation, TotalNumCells)
            ' Same dual write as the other cell setters; both arrays grow as needed.
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).CellPlayBackTime.seconds = Value

            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell, ceIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell(ceIndex).CellPlayBackTime.seconds = Value
        End Set
    End Property

    Public ReadOnly Property CellPlaybackTimeframeinSeconds(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal chIndex As Byte, ByVal ceIndex As Byte) As Double
        Get
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0
            Dim frame As Integer
            Dim framerate As Double
            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next
            frame = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).CellPlayBackTime.frame
            framerate = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).CellPlayBackTime.framerate
            ' The fraction of a second the frame field adds; 15 frames at 25 gives 0.6. A
            ' framerate left at 0 makes this Double division return Infinity or NaN rather than
            ' throw.
            Return frame / framerate
        End Get
    End Property

    Public Property CellPlaybackTimeframe(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal chIndex As Byte, ByVal ceIndex As Byte) As Integer
        Get
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0
            Dim frame As Integer ' this is for reading the frame
            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next
            ' Raw frame count within the second, 0 to 39 as decoded from the tens and units bits
            ' in priv_PChainInformation.
            frame = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).CellPlayBackTime.frame
            Return frame
        End Get
        Set(ByVal Value As Integer)
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0
            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next

            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation, TotalNumCells)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).CellPlayBackTime.frame = Value
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell, ceIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell(ceIndex).CellPlayBackTime.frame = Value
        End Set
    End Property

    Public Property CellPlaybackTimeframerate(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal chIndex As Byte, ByVal ceIndex As Byte) As Double
        Get
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0
            Dim framerate As Double
            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next
            ' ParseVTS stores 25 when the top two bits of the cell's frame byte are 01, and 29.97
            ' for any other pair.
            framerate = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).CellPlayBackTime.framerate
            Return framerate
        End Get
        Set(ByVal Value As Double)
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0
            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next

            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation, TotalNumCells)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).CellPlayBackTime.framerate = Value
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell, ceIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell(ceIndex).CellPlayBackTime.framerate = Value
        End Set
    End Property

    Public Property IFO_SubPicNumberOf(ByVal Index As Byte) As Integer

        Get
            IFO_SubPicNumberOf = 0
            ' 1-based and guarded like Number_of_audio_tracks, so an out-of-range index gives 0.
            ' The value is the title sub-picture count read from the byte at &H255.
            If Index <= mTotNumIn_mIFO_VTS_Array And Index > 0 Then
                Index -= 1
                IFO_SubPicNumberOf = mIFO_VTS_Array(Index).NumSubPictureStreams_VTS_VOBS
            End If

        End Get
        Set(ByVal Value As Integer)
            mIFO_VTS_Array(Index - 1).NumSubPictureStreams_VTS_VOBS = Value
        End Set
    End Property
#End Region

    ' This is the number of IFO files to read from. There is one IFO file per Title.
    Public Property NumberIFOread() As Integer
        Get
            NumberIFOread = mTotNumIn_mIFO_VTS_Array
        End Get
        Set(ByVal Value As Integer)
            ' Assigning an Integer to the Byte field throws for values above 255. The value
            ' changes the range the guarded getters accept but not the size of the array.
            mTotNumIn_mIFO_VTS_Array = Value
        End Set
    End Property

    ' The Next part is that a Title on a DVD can have many chapters in it.
    ' This is the Information listed in IFO files for each Title on the DVD.
    Public Property NumberProgramChains(ByVal IFO_Index As Byte) As Integer
        Get
            NumberProgramChains = 0
            If IFO_Index <= mTotNumIn_mIFO_VTS_Array And IFO_Index > 0 Then
                ' 1-based; returns 0 outside 1 to NumberIFOread. The count comes from the first
                ' two bytes of the PGCI table.
                NumberProgramChains = mIFO_VTS_Array(IFO_Index - 1).NumberOfProgramChains
            End If
        End Get
        Set(ByVal Value As Integer)
            mIFO_VTS_Array(IFO_Index - 1).NumberOfProgramChains = Value
        End Set
    End Property
    ' The number of programs (chapters) in a program chain.
    Public Property ProgramChain_NumChapters(ByVal IFO_Index As Byte, ByVal ProChain_Index As Byte) As Integer
        Get
            ProgramChain_NumChapters = 0
            If IFO_Index <= mTotNumIn_mIFO_VTS_Array And IFO_Index > 0 Then
                IFO_Index -= 1
                ' ProChain_Index is 0-based. An index at or beyond NumberOfProgramChains gives 0.
                ' The value is the chain's program count, one program per chapter.
                If ProChain_Index < mIFO_VTS_Array(IFO_Index).NumberOfProgramChains Then
                    Return mIFO_VTS_Array(IFO_Index).ProgramChainInformation(ProChain_Index).NumberOfPrograms
                End If
            End If
        End Get
        Set(ByVal Value As Integer)
            mIFO_VTS_Array(IFO_Index - 1).ProgramChainInformation(ProChain_Index).NumberOfPrograms = Value
        End Set
    End Property
    ' There can be many cells in each chapter. 
    ' the start Offset and end Offset is where to find a group of pictures for that chapter


    ' This gives the LBA (Logic Block Address) or Sector address Number.
    ' To get the end or start byte address multiply the secter address by 2048.
    Public Property CellOffsetStart(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal chIndex As Byte, ByVal ceIndex As Byte) As Integer
        Get
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            Dim LBA_Start As Integer
            TotalNumCells = 0
            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next
            LBA_Start = 0
            ' Any failure reading the slot, such as a missing chain, chapter or cell, is caught
            ' and 0 is returned. The CellOffsetEnd getter has no such catch and lets the exception
            ' through.
            Try
                LBA_Start = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).LBAStart
            Catch ex As Exception
            End Try

            Return LBA_Start
        End Get
        Set(ByVal Value As Integer)
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0
            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next

            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation, TotalNumCells)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).LBAStart = Value
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell, ceIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell(ceIndex).LBAStart = Value
        End Set
    End Property
    Public Property CellOffsetEnd(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal chIndex As Byte, ByVal ceIndex As Byte) As Integer
        Get
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0
            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next

            ' Reads the flat slot's end sector directly; an out-of-range chain, chapter or cell
            ' throws.
            Return mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).LBAEnd
        End Get
        Set(ByVal Value As Integer)
            Dim numCells As Integer
            Dim TotalNumCells As Integer
            TotalNumCells = 0
            vIndex -= 1
            For count As Integer = 0 To chIndex
                If count <> chIndex Then

                    numCells = mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(count).NumberofCells
                    TotalNumCells += numCells
                Else
                    TotalNumCells += ceIndex
                End If
            Next
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation, TotalNumCells)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).PChainInformation(TotalNumCells).LBAEnd = Value

            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell, ceIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(chIndex).Cell(ceIndex).LBAEnd = Value
        End Set
    End Property

    Public Property ChapterOffsetStart(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal cIndex As Byte) As Integer
        Get
            ' vIndex stays 1-based here because CellOffsetStart decrements it. Cell 0 of the
            ' chapter is its first cell in the flat list, so this returns the chapter's first
            ' sector.
            Return CellOffsetStart(vIndex, pIndex, cIndex, 0)
        End Get
        Set(ByVal Value As Integer)
            ' Adds to the Chapter array.
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter, cIndex)
            ' Stores into Chapter.LBAStart, which the getter does not read; the getter takes the
            ' first cell's LBAStart.
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(cIndex).LBAStart = Value
        End Set
    End Property
    Public Property ChapterOffsetEnd(ByVal vIndex As Byte, ByVal pIndex As Byte, ByVal cIndex As Byte) As Integer
        Get
            ' The last cell is NumberofCellsperChapter - 1. A chapter with 0 cells gives -1, which
            ' cannot convert to the Byte ceIndex and throws.
            Return CellOffsetEnd(vIndex, pIndex, cIndex, (Me.NumberofCellsperChapter(vIndex, pIndex, cIndex) - 1))
        End Get
        Set(ByVal Value As Integer)
            ' Adds to the Chapter Array.
            vIndex -= 1
            GrowTo(mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter, cIndex)
            mIFO_VTS_Array(vIndex).ProgramChainInformation(pIndex).Chapter(cIndex).LBAEnd = Value
        End Set
    End Property

    '************************************************
    'Hierarchy or Logic Tiers|
    'VTS_nn Array|
    '| ----Chapter(s)|
    '| ---- Cell Information(s)|
    '*************************************************
    'To setting the information associated with
    ' VTS Array that make a IFO file up.
    Public Property IFO_FileName(ByVal Index As Byte) As String

        Get
            ' Returns the full path passed to ParseVTS for title set Index (1-based). It returns
            ' an empty string when Index is outside 1 to NumberIFOread.
            IFO_FileName = ""
            If Index <= mTotNumIn_mIFO_VTS_Array And Index > 0 Then


                IFO_FileName = mIFO_VTS_Array(Index - 1).IFO_FileName
            End If
        End Get
        Set(ByVal Value As String)

            mIFO_VTS_Array(Index - 1).IFO_FileName = Value

        End Set
    End Property

    ''' <summary>
    ''' The entry needs at least 8 bytes. Byte 0 holds coding mode in bits 7-5, the multichannel
    ''' flag in bit 4, language type in bits 3-2 and application mode in bits 1-0. Byte 1 holds
    ''' quantization in bits 7-6, sample rate in bits 5-4 and channels - 1 in bits 2-0. Bytes 2-3
    ''' are the language code.
    ''' </summary>
    Private Function priv_AudioAtt_VTSM_VTS(ByVal AudioInfo() As Byte) As AudioAtt_VTSM_VTS_Type
        ' Copies the first 8 bytes into a 9-slot buffer, so AudioInfo must hold at least 8 bytes.
        ' Worked example: byte 0 = &H44 gives coding mode 2, language type 1 and application mode
        ' 0, and byte 1 = &H01 gives NumberOfChannels 2.
        Dim tmpAudioInfo(8) As Byte
        For count As Integer = 0 To 7
            tmpAudioInfo(count) = AudioInfo(count)
        Next
        ' Chr maps each byte to one character; for example, bytes &H65 and &H6E give "en".
        priv_AudioAtt_VTSM_VTS.LanguageCode = Chr(tmpAudioInfo(2)) & Chr(tmpAudioInfo(3))
        ' Byte 5 is stored unchanged. Bytes 4, 6 and 7 are copied but not read.
        priv_AudioAtt_VTSM_VTS.CodeExtention_Caption = tmpAudioInfo(5)
        Dim fieldValue As Byte = 0
        If (tmpAudioInfo(0) And 32) = 32 Then
            fieldValue = 1
        End If
        If (tmpAudioInfo(0) And 64) = 64 Then
            fieldValue = fieldValue + 2
        End If
        If (tmpAudioInfo(0) And 128) = 128 Then
            fieldValue = fieldValue + 4
        End If
        priv_AudioAtt_VTSM_VTS.CodingMode = fieldValue


        ' Keeps the masked value, so this field is 0 or 16, not 0 or 1.
        priv_AudioAtt_VTSM_VTS.MultiChannelExtension = (tmpAudioInfo(0) And 16)


        fieldValue = 0
        If (tmpAudioInfo(0) And 1) = 1 Then
            fieldValue = 1
        End If
        If (tmpAudioInfo(0) And 2) = 2 Then
            fieldValue = fieldValue + 2
        End If
        priv_AudioAtt_VTSM_VTS.Application_Mode = fieldValue
        fieldValue = 0


        If (tmpAudioInfo(0) And 4) = 4 Then
            fieldValue = 1
        End If
        If (tmpAudioInfo(0) And 8) = 8 Then
            fieldValue = fieldValue + 2
        End If
        priv_AudioAtt_VTSM_VTS.LanguageType = fieldValue
        fieldValue = 0


        If (tmpAudioInfo(1) And 1) = 1 Then
            fieldValue = 1
        End If
        If (tmpAudioInfo(1) And 2) = 2 Then
            fieldValue = fieldValue + 2
        End If
        If (tmpAudioInfo(1) And 4) = 4 Then
            fieldValue = fieldValue + 4
        End If

        ' The stored bits hold the count minus one, so 001 becomes 2 channels and 111 becomes 8.
        ' Bit 3 of byte 1 is not read.
        priv_AudioAtt_VTSM_VTS.NumberOfChannels = fieldValue + 1
        fieldValue = 0


        If (tmpAudioInfo(1) And 16) = 16 Then
            fieldValue = 1
        End If
        If (tmpAudioInfo(1) And 32) = 32 Then
            fieldValue = fieldValue + 2
        End If
        priv_AudioAtt_VTSM_VTS.SampleRate = fieldValue
        fieldValue = 0


        If (tmpAudioInfo(1) And 64) = 64 Then
            fieldValue = 1
        End If
        If (tmpAudioInfo(1) And 128) = 128 Then
            fieldValue = fieldValue + 2
        End If
        priv_AudioAtt_VTSM_VTS.Quantization = fieldValue


    End Function

    ' There seems to be only one ProgramChainNumber for the input data.
    ' The only way a PGC and the CELL is mapped to a Title (or area on the DVD)
    ' is by the number of cells per chapter and its start and ending offset;
    ' there is no number about what section or PGC a cell belongs to.
    ' So this function reads the cell information of the given cell in the given program chain.

    Private Function priv_PChainInformation(ByVal ProgramChainNumber As Short, ByVal CellNumber As Short, ByRef IFO_FileBuffer As Byte(), ByRef tmpIFO As IFO_VST_Parse) As PGC_Cell_Info_Type
        Dim tmpPChainIndex As Integer ' Program_Chain IN IFO_VTS_ARray
        Dim tmpCellInfo_Index As Integer

        ' The start of the program chain is the PGCI sector address (SectorPointer_VTS_PGCI * 2048)
        ' plus the offset of the program chain found in the PGCI table (12 + ProgramChainNumber * 8).

        ' The value between the starting address and the end of one cell changes depending
        ' how many cells and program chains are in the previous cells before this cell.
        ' The function priv_ProgramChainInfoCellCount reads the number of cells per chapter.

        tmpCellInfo_Index = tmpIFO.SectorPointer_VTS_PGCI * ifo_SECTOR_SIZE
        ' Adds the chain's offset, read big-endian from its PGCI table entry at 12 + chain * 8.
        ' For chain 2 that entry sits at PGCI + 28. ProgramChainNumber is the 0-based chain index
        ' from ParseVTS.
        tmpCellInfo_Index = tmpCellInfo_Index + ByteArrayToDecimal(IFO_FileBuffer, ((tmpIFO.SectorPointer_VTS_PGCI * ifo_SECTOR_SIZE) + &HC + (ProgramChainNumber * 8)), 4)

        ' Adds the two-byte value at bytes 232-233 of the chain, plus 1, to reach the cell table.
        ' The extra 1 leaves tmpCellInfo_Index one past the entry's first byte, which is why the
        ' reads below subtract 1 from their field offsets.
        tmpCellInfo_Index = tmpCellInfo_Index + ConverttoLSBReturnInt(IFO_FileBuffer, (tmpCellInfo_Index + 233 - 1), 2) + 1
        ' CellNumber is 1-based, so cell 1 adds nothing and cell 3 adds 48 bytes.
        tmpCellInfo_Index = tmpCellInfo_Index + (ifo_CellInfoSize * (CellNumber - 1))

        ' The result goes into a Boolean, so any nonzero value from bit 2 of the entry's first
        ' byte becomes True.
        priv_PChainInformation.Interleaved = (IFO_FileBuffer(tmpCellInfo_Index - 1) And &H4)

        ' Hours, minutes and seconds are BCD bytes. Hex followed by Int reads the hex digits as
        ' decimal, so &H59 gives "59" and then 59. A byte with a letter digit, such as &H5A, gives
        ' "5A", which Int cannot convert.
        priv_PChainInformation.CellPlayBackTime.hours = Int(Hex(IFO_FileBuffer(tmpCellInfo_Index + &H4 - 1)))
        priv_PChainInformation.CellPlayBackTime.minutes = Int(Hex(IFO_FileBuffer(tmpCellInfo_Index + &H5 - 1)))
        priv_PChainInformation.CellPlayBackTime.seconds = Int(Hex(IFO_FileBuffer(tmpCellInfo_Index + &H6 - 1)))

        tmpPChainIndex = (tmpIFO.SectorPointer_VTS_PGCI * ifo_SECTOR_SIZE)
        tmpPChainIndex = tmpPChainIndex + ByteArrayToDecimal(IFO_FileBuffer, ((tmpIFO.SectorPointer_VTS_PGCI * ifo_SECTOR_SIZE) + &HC + (ProgramChainNumber * 8)), 4) '&HDDC
        tmpPChainIndex = tmpPChainIndex + ConverttoMSBReturnInt(IFO_FileBuffer, (tmpCellInfo_Index + 216), 2)

        ' Start and end sectors are big-endian 4-byte values at offsets 8 and 20 of the entry.
        ' Here they appear as +7 and +19, because the index sits one past the entry's first byte.
        priv_PChainInformation.LBAStart = ByteArrayToDecimal(IFO_FileBuffer, (tmpCellInfo_Index + &H7), 4)
        priv_PChainInformation.LBAEnd = ByteArrayToDecimal(IFO_FileBuffer, (tmpCellInfo_Index + &H13), 4)

        ' The frame byte is at offset 7 of the entry, and its top two bits select the rate: 01
        ' gives 25, and any other pair gives 29.97 (30000/1001). For example, &HD5 has top bits 11
        ' and gives 29.97.
        Dim cellFrameRateBits As String = Convert.ToString(IFO_FileBuffer(tmpCellInfo_Index + &H6), 2).PadLeft(8, "0"c)
        Dim cellFrameRate As Double = 0
        If Len(cellFrameRateBits) = 8 Then
            cellFrameRateBits = cellFrameRateBits.Substring(0, 2)

            Select Case Convert.ToInt32(cellFrameRateBits, 2)
                Case 1
                    cellFrameRate = 25
                Case 3
                    cellFrameRate = 29.97002997002997
                Case Else
                    cellFrameRate = 29.97002997002997
            End Select
        End If


        ' Take the last two hex numbers and convert them to dec. (LSB ^ &HF and MSB ^ &HF0) * 10
        Dim frameTens As Integer
        Dim frameTensBits As String
        ' Bits 5-4 of the frame byte hold the tens digit and bits 3-0 the units. For &HD5: And
        ' &H3F gives &H15, and And &HF0 leaves &H10. Its binary text "00010000" is cut to "0001",
        ' which is 1, so frame = 1 * 10 + 5 = 15.
        frameTens = IFO_FileBuffer(tmpCellInfo_Index + &H6) And &H3F And &HF0

        frameTensBits = Convert.ToString(frameTens, 2).PadLeft(8, "0"c)
        frameTensBits = frameTensBits.Remove(4, Len(frameTensBits) - 4)

        priv_PChainInformation.CellPlayBackTime.frame = Convert.ToInt32(frameTensBits, 2) * 10 + (IFO_FileBuffer(tmpCellInfo_Index + &H6) And &H3F And &HF)
        priv_PChainInformation.CellPlayBackTime.framerate = cellFrameRate

    End Function


    ' Process  the Program Chain to can get right to where the programs information is located.
    Private Function priv_ProgramChainInformation(ByVal ProgramChainNumber As Short, _
          ByRef IFO_FileBuffer As Byte(), ByRef tmpIFO As IFO_VST_Parse) As Program_Chain_Type


        Dim Current_ProgramChain_Index As Integer


        ' 1st we got to get the address of the program chain.
        Current_ProgramChain_Index = (tmpIFO.SectorPointer_VTS_PGCI * ifo_SECTOR_SIZE)
        ' Same chain address as priv_PChainInformation: the PGCI start plus the chain's offset
        ' from the table entry at 12 + chain * 8.
        Current_ProgramChain_Index = Current_ProgramChain_Index + ByteArrayToDecimal(IFO_FileBuffer, ((tmpIFO.SectorPointer_VTS_PGCI * ifo_SECTOR_SIZE) + &HC + (ProgramChainNumber * 8)), 4) '&HDC

        ' Storing Data into the Program Chain Array.
        priv_ProgramChainInformation.NumberOfPrograms = IFO_FileBuffer(Current_ProgramChain_Index + 3 - 1)
        ' The program count comes from byte 2 and the cell count from byte 3 of the chain header,
        ' one byte each, so at most 255 apiece.
        priv_ProgramChainInformation.NumberOfCells = IFO_FileBuffer(Current_ProgramChain_Index + 4 - 1)
        ' The times pass through priv_HexTimeToDecTime, which turns BCD such as &H45 into 45. The
        ' chain's frame and rate are not read. The returned chain has no Chapter or cell arrays
        ' yet; ParseVTS adds those next.
        priv_ProgramChainInformation.PlayBackTime.hours = priv_HexTimeToDecTime(IFO_FileBuffer(Current_ProgramChain_Index + &H4))
        priv_ProgramChainInformation.PlayBackTime.minutes = priv_HexTimeToDecTime(IFO_FileBuffer(Current_ProgramChain_Index + &H5))
        priv_ProgramChainInformation.PlayBackTime.seconds = priv_HexTimeToDecTime(IFO_FileBuffer(Current_ProgramChain_Index + &H6))

        Return priv_ProgramChainInformation
    End Function

    ' This function reads the the number of cells between each program chain to see how many cells are in each program.
    Private Function priv_ProgramChainInfoCellCount(ByVal ProgramChainNumber As Short, _
        ByRef IFO_FileBuffer As Byte(), ByRef tmpIFO As IFO_VST_Parse) As Program_Chain_Type


        Dim Current_ProgramChain_Index As Integer

        ' Each program chain starts at the PGCI sector address plus the offset
        ' found at the Program Chain Number * 8 + 12 in the PGCI table.
        Current_ProgramChain_Index = tmpIFO.SectorPointer_VTS_PGCI * ifo_SECTOR_SIZE
        Current_ProgramChain_Index = Current_ProgramChain_Index + ByteArrayToDecimal(IFO_FileBuffer, ((tmpIFO.SectorPointer_VTS_PGCI * ifo_SECTOR_SIZE) + &HC + (ProgramChainNumber * 8)), 4) '&HDC


        ' Bytes 230-231 of the chain give the offset of the program map. When byte 230 is zero,
        ' the two-byte value equals byte 231 alone, so both branches reach the same address. For
        ' example, bytes 00 EC give 236.
        If IFO_FileBuffer(Current_ProgramChain_Index + 230) = 0 Then

            Current_ProgramChain_Index = Current_ProgramChain_Index + ByteArrayToDecimal(IFO_FileBuffer, Current_ProgramChain_Index + 231, 1)
        Else
            Current_ProgramChain_Index = Current_ProgramChain_Index + ConverttoLSBReturnInt(IFO_FileBuffer, (Current_ProgramChain_Index + 231 - 1), 2)
        End If

        Dim count As Integer
        count = 0

        Dim firstCell As Integer = 0

        Dim nextFirstCell As Integer = 0

        ' Chapter gets NumberOfPrograms + 1 slots, replacing any earlier array. tmpIFO is ByRef,
        ' so these writes land directly in ParseVTS's tmpVTS, and the Return hands back that same
        ' chain.
        ReDim tmpIFO.ProgramChainInformation(ProgramChainNumber).Chapter(tmpIFO.ProgramChainInformation(ProgramChainNumber).NumberOfPrograms)
        For count = 1 To tmpIFO.ProgramChainInformation(ProgramChainNumber).NumberOfPrograms
            ' The number of cells of a program is the difference between its first cell
            ' and the first cell of the next program.
            firstCell = IFO_FileBuffer(Current_ProgramChain_Index + count - 1)
            nextFirstCell = IFO_FileBuffer(Current_ProgramChain_Index + count)

            If count <> tmpIFO.ProgramChainInformation(ProgramChainNumber).NumberOfPrograms Then

                tmpIFO.ProgramChainInformation(ProgramChainNumber).Chapter(count - 1).NumberofCells = nextFirstCell - firstCell
            Else
                ' The map holds each program's first cell number, 1-based. Example: 3 programs, 7
                ' cells and map 1, 4, 6 give 4 - 1 = 3, then 6 - 4 = 2, then 7 - 6 + 1 = 2 for the
                ' last. The last pass still reads the byte after the map but does not use it.
                tmpIFO.ProgramChainInformation(ProgramChainNumber).Chapter(count - 1).NumberofCells = tmpIFO.ProgramChainInformation(ProgramChainNumber).NumberOfCells - firstCell + 1
            End If
        Next
        Return tmpIFO.ProgramChainInformation(ProgramChainNumber)
    End Function

    ' Reading VIDEO_TS.IFO
    Private Function ParseVIDEO_TS(ByVal ipFileName As String) As IFO_VIDEOTS_Parse
        Dim mIFO_VIDEOTS_FrHD As IFO_VIDEOTS_Parse
        Dim mIFO_FileBuffer() As Byte
        Dim mIFO_fstream As System.IO.FileStream
        Dim TheByte As Byte
        Dim RegionBits As String
        Dim BitPosition As Integer
        Dim BitChar As Char
        Try
            ' If the open fails, the empty catch leaves mIFO_fstream as Nothing, so the Length
            ' access below throws. OpenFile reports that as its "Unable to access VIDEO_TS.IFO"
            ' error.
            mIFO_fstream = New IO.FileStream(ipFileName, IO.FileMode.Open, IO.FileAccess.Read)
        Catch ex As Exception

        End Try
        ' ReDim takes an upper bound, so the buffer is one byte longer than the file; a single
        ' Read call fills it.
        ReDim mIFO_FileBuffer(mIFO_fstream.Length)
        mIFO_fstream.Read(mIFO_FileBuffer, 0, mIFO_fstream.Length)
        mIFO_fstream.Close()
        ' Byte 35 (&H23) is the region mask. Its binary text is scanned from the high bit down, so
        ' the first character maps to Region8 and the last to Region1, and a 0 bit sets that flag
        ' True. For example, &HFE (11111110) sets only Region1.
        TheByte = mIFO_FileBuffer(35)
        RegionBits = Convert.ToString(TheByte, 2).PadLeft(8, "0"c)
        BitPosition = 8


        For Each BitChar In RegionBits.ToCharArray()
            If BitChar = "0" Then
                Select Case BitPosition
                    Case 1
                        mIFO_VIDEOTS_FrHD.Region1 = True
                    Case 2
                        mIFO_VIDEOTS_FrHD.Region2 = True
                    Case 3
                        mIFO_VIDEOTS_FrHD.Region3 = True
                    Case 4
                        mIFO_VIDEOTS_FrHD.Region4 = True
                    Case 5
                        mIFO_VIDEOTS_FrHD.Region5 = True
                    Case 6
                        mIFO_VIDEOTS_FrHD.Region6 = True
                    Case 7
                        mIFO_VIDEOTS_FrHD.Region7 = True
                    Case 8
                        mIFO_VIDEOTS_FrHD.Region8 = True
                End Select
            End If
            BitPosition = BitPosition - 1
        Next


        ' Volume count, volume number and title-set count are two-byte big-endian values read
        ' through ConverttoLSBReturnInt. The side is the single byte at &H2A.
        mIFO_VIDEOTS_FrHD.NumberOfVolumes = ConverttoLSBReturnInt(mIFO_FileBuffer, &H26, 2)
        mIFO_VIDEOTS_FrHD.VolumeNumber = ConverttoLSBReturnInt(mIFO_FileBuffer, &H28, 2)
        mIFO_VIDEOTS_FrHD.SideID = mIFO_FileBuffer(&H2A)
        mIFO_VIDEOTS_FrHD.NumberOfTitleSets = ConverttoLSBReturnInt(mIFO_FileBuffer, &H3E, 2)

        mIFO_fstream.Close()
        mIFO_fstream = Nothing
        Return mIFO_VIDEOTS_FrHD
    End Function
    ' Reading IFO_VTS_
    Private Function ParseVTS(ByVal ipFileName As String) As IFO_VST_Parse
        ' For Loop variables
        Dim counta As Integer
        Dim count As Integer
        Dim tmpVTS As IFO_VST_Parse
        ' Reading from file the IFO_VTS file.
        Dim mIFO_FileBuffer() As Byte
        Dim mIFO_VideoBuffer() As Byte
        Dim mIFO_AudioBuffer() As Byte
        Dim mIFO_SubPictureBuffer() As Byte
        Dim mIFO_fstream As IO.FileStream



        ' Unlike ParseVIDEO_TS, a failed open throws straight to OpenFile. The whole file goes
        ' into a buffer one byte longer than the file.
        mIFO_fstream = New IO.FileStream(ipFileName, IO.FileMode.Open, IO.FileAccess.Read)
        ReDim mIFO_FileBuffer(mIFO_fstream.Length)
        mIFO_fstream.Read(mIFO_FileBuffer, 0, mIFO_fstream.Length)
        mIFO_fstream.Close()
        tmpVTS.IFO_FileName = ipFileName

        ' The first 12 bytes are kept as ASCII text. The header numbers after them are read
        ' big-endian through ConverttoLSBReturnInt, and the sector pointers are later multiplied
        ' by 2048.
        tmpVTS.FileType_Header = ConverttoString(mIFO_FileBuffer, 0, 12)
        ' These returns are 4 byte so to fit alot of number for the filesize
        tmpVTS.LastSectorOfTitle = ConverttoLSBReturnInt(mIFO_FileBuffer, &HC, 4)
        tmpVTS.LastSectorOfIFO = ConverttoLSBReturnInt(mIFO_FileBuffer, &H1C, 4)
        tmpVTS.VersionNumber = ConverttoLSBReturnInt(mIFO_FileBuffer, &H20, 2)
        tmpVTS.VSTCategory = ConverttoLSBReturnInt(mIFO_FileBuffer, &H22, 4)

        tmpVTS.EndByteAddress_VTS_MAT = ConverttoLSBReturnInt(mIFO_FileBuffer, &H80, 4)
        tmpVTS.StartSector_MenuVOB = ConverttoLSBReturnInt(mIFO_FileBuffer, &HC0, 4)
        tmpVTS.StartSector_TitleVOB = ConverttoLSBReturnInt(mIFO_FileBuffer, &HC4, 4)
        tmpVTS.SectorPointer_VTS_PTT_SRPT = ConverttoLSBReturnInt(mIFO_FileBuffer, &HC8, 4)

        tmpVTS.SectorPointer_VTS_PGCI = ConverttoLSBReturnInt(mIFO_FileBuffer, &HCC, 4)


        tmpVTS.SectorPointer_VTSM_PGCI_UT = ConverttoLSBReturnInt(mIFO_FileBuffer, &HD0, 4)
        tmpVTS.SectorPointer_VTS_TMAPTI = ConverttoLSBReturnInt(mIFO_FileBuffer, &HD4, 4)
        tmpVTS.SectorPointer_VSTM_C_ADT = ConverttoLSBReturnInt(mIFO_FileBuffer, &HD8, 4)
        tmpVTS.SectorPointer_VSTM_VOBU_ADMAP = ConverttoLSBReturnInt(mIFO_FileBuffer, &HDC, 4)
        tmpVTS.SectorPointer_VST_C_ADT = ConverttoLSBReturnInt(mIFO_FileBuffer, &HE0, 4)
        tmpVTS.SectorPointer_VTS_VOBU_ADMAP = ConverttoLSBReturnInt(mIFO_FileBuffer, &HE4, 4)


        ' Menu attributes start at &H100: two video bytes, then a two-byte audio count at &H102,
        ' then 8-byte audio entries from &H104.
        ReDim mIFO_VideoBuffer(1)
        For count = 0 To 1
            mIFO_VideoBuffer(count) = mIFO_FileBuffer(&H100 + count) ' File Posistion 256 - 257
        Next

        tmpVTS.VideoAtt_VSTM_VOBS = priv_VideoAtt_VTS_VOBS(mIFO_VideoBuffer)
        tmpVTS.NumOfAudioStreamsIn_VTSM_VOBS = ConverttoLSBReturnInt(mIFO_FileBuffer, &H102, 2)
        ' A count of 0 gives ReDim to upper bound -1, an empty array, and the loop below is
        ' skipped. Entry n starts at &H104 + 8n; for example, stream 2 starts at &H114.
        ReDim tmpVTS.AudioAtt_VTSM_VOBS(tmpVTS.NumOfAudioStreamsIn_VTSM_VOBS - 1)
        For counta = 0 To (tmpVTS.NumOfAudioStreamsIn_VTSM_VOBS - 1)
            ReDim mIFO_AudioBuffer(7)
            For count = 0 To 7
                mIFO_AudioBuffer(count) = mIFO_FileBuffer(&H104 + (counta * 8) + count)
            Next
            tmpVTS.AudioAtt_VTSM_VOBS(counta) = priv_AudioAtt_VTSM_VTS(mIFO_AudioBuffer)
        Next

        ' Sub Picture Attributes for Menu VOB
        tmpVTS.NumSubPictureStreams_VTSM_VOBS = ConverttoLSBReturnInt(mIFO_FileBuffer, &H154, 2)
        ' Only one 6-byte menu sub-picture entry, at &H156, is read, whatever count &H154 holds.
        ReDim mIFO_SubPictureBuffer(5)
        For count = 0 To 5
            mIFO_SubPictureBuffer(count) = mIFO_FileBuffer(&H156 + count)
        Next

        tmpVTS.SubPictureAtt_VTSM_VOBS = priv_SubPictureAtt_VTSM_VTS(mIFO_SubPictureBuffer)

        ' The second set of data starts are the VTS_VOBs
        ' Attributed to Video_Attributes for VTS_VOBs at address &H200
        ReDim mIFO_VideoBuffer(1)
        For count = 0 To 1
            mIFO_VideoBuffer(count) = mIFO_FileBuffer(&H200 + count)
        Next

        tmpVTS.VideoAtt_VTS_VOBS = priv_VideoAtt_VTS_VOBS(mIFO_VideoBuffer)
        ' Only the single byte at &H203 is taken as the title audio count. The entries follow from
        ' &H204 in 8-byte steps.
        tmpVTS.NumAudioStreams_VTS_VOBS = mIFO_FileBuffer(&H203)

        ReDim tmpVTS.AudioAtt_VTS_VOBS(tmpVTS.NumAudioStreams_VTS_VOBS - 1)
        For counta = 0 To (tmpVTS.NumAudioStreams_VTS_VOBS - 1)
            ReDim mIFO_AudioBuffer(7)
            For count = 0 To 7
                mIFO_AudioBuffer(count) = mIFO_FileBuffer(&H204 + (counta * 8) + count)
            Next
            tmpVTS.AudioAtt_VTS_VOBS(counta) = priv_AudioAtt_VTSM_VTS(mIFO_AudioBuffer)
        Next

        ' The first Byte gives you the number of SubPicture Tracks.
        tmpVTS.NumSubPictureStreams_VTS_VOBS = mIFO_FileBuffer(&H255)

        ' Entries begin right after the count byte, at &H256 + 6n, so stream 1 starts at &H25C. A
        ' count of 0 leaves an empty array.
        ReDim tmpVTS.SubPictureAtt_VTS_VOBS(tmpVTS.NumSubPictureStreams_VTS_VOBS - 1)
        For counta = 0 To (tmpVTS.NumSubPictureStreams_VTS_VOBS - 1)
            ReDim mIFO_SubPictureBuffer(5)
            For count = 0 To 5
                mIFO_SubPictureBuffer(count) = mIFO_FileBuffer(&H255 + (counta * 6) + count + 1) ' 1 to shift one byte that says the Picture Language Code higher
            Next
            tmpVTS.SubPictureAtt_VTS_VOBS(counta) = priv_SubPictureAtt_VTSM_VTS(mIFO_SubPictureBuffer)
        Next

        ' The chain count is the first two bytes of the PGCI table. Each chain is read header
        ' first, then its program map, then its cells; the cell list is sized from NumberOfCells
        ' once the map step is done.
        tmpVTS.NumberOfProgramChains = ConverttoLSBReturnInt(mIFO_FileBuffer, tmpVTS.SectorPointer_VTS_PGCI * ifo_SECTOR_SIZE, 2)
        ReDim tmpVTS.ProgramChainInformation(tmpVTS.NumberOfProgramChains - 1)

        For counta = 0 To tmpVTS.NumberOfProgramChains - 1


            ' Must run before priv_ProgramChainInfoCellCount, which reads NumberOfPrograms and
            ' NumberOfCells for this chain from tmpVTS.
            tmpVTS.ProgramChainInformation(counta) = priv_ProgramChainInformation(counta, mIFO_FileBuffer, tmpVTS)

            tmpVTS.ProgramChainInformation(counta) = priv_ProgramChainInfoCellCount(counta, mIFO_FileBuffer, tmpVTS)
            ' The list is sized NumberOfCells + 1 by ReDim's upper bound. Cells 1 to N land in
            ' slots 0 to N-1, so a flat index equals the cell number minus 1.
            ReDim tmpVTS.ProgramChainInformation(counta).PChainInformation(tmpVTS.ProgramChainInformation(counta).NumberOfCells)
            ' Count Start at Index not 0 by the Byte count and end 1 from the index.
            For count = 1 To tmpVTS.ProgramChainInformation(counta).NumberOfCells
                tmpVTS.ProgramChainInformation(counta).PChainInformation(count - 1) = priv_PChainInformation(counta, count, mIFO_FileBuffer, tmpVTS)
            Next
        Next

        mIFO_fstream.Close()
        mIFO_fstream = Nothing
        Return tmpVTS

    End Function

    Private Function priv_VideoAtt_VTS_VOBS(ByVal b() As Byte) As VideoAtt_VTS_VOBS_Type
        Dim fieldValue As Integer

        ''''''Video Attributes
        priv_VideoAtt_VTS_VOBS.No_Auto_Letterbox = (b(0) And 1)
        priv_VideoAtt_VTS_VOBS.No_Auto_pan_scan = (b(0) And 2)
        fieldValue = 0

        If (b(0) And 4) = 4 Then
            fieldValue = 1
        End If
        If (b(0) And 8) = 8 Then
            fieldValue = fieldValue + 2
        End If


        priv_VideoAtt_VTS_VOBS.Aspect_Ratio = fieldValue
        fieldValue = 0

        If (b(0) And 16) = 16 Then
            fieldValue = 1
        End If
        If (b(0) And 32) = 32 Then
            fieldValue = fieldValue + 2
        End If


        priv_VideoAtt_VTS_VOBS.Video_Standard = fieldValue
        fieldValue = 0

        If (b(0) And 64) = 64 Then
            fieldValue = 1
        End If
        If (b(0) And 128) = 128 Then
            fieldValue = fieldValue + 2
        End If


        priv_VideoAtt_VTS_VOBS.Coding_Mode = fieldValue
        priv_VideoAtt_VTS_VOBS.Film = (b(1) And 1)

        priv_VideoAtt_VTS_VOBS.LetterBoxed = (b(1) And 2)

        ' Keeps the masked bit 4 itself, so the value is 0 or 16.
        priv_VideoAtt_VTS_VOBS.bitrate = b(1) And 16
        fieldValue = 0

        If (b(1) And 4) = 4 Then
            fieldValue = 1
        End If
        If (b(1) And 8) = 8 Then
            fieldValue = fieldValue + 2
        End If


        priv_VideoAtt_VTS_VOBS.Resolution = fieldValue
        fieldValue = 0 ' reset no leaky data
        If (b(1) And 32) = 32 Then
            fieldValue = 1
        End If
        If (b(1) And 64) = 64 Then
            fieldValue = fieldValue + 2
        End If
        If (b(1) And 128) = 128 Then
            fieldValue = fieldValue + 4
        End If
        ' Bits 7-5 of the second byte, 0 to 7, are stored in foo.
        priv_VideoAtt_VTS_VOBS.foo = fieldValue

    End Function

    ''' <summary>
    ''' String overload. Mid is 1-based, so characters 3-4 form the language code and character 6
    ''' the extension. These match bytes 2-3 and 5 in the byte overload below.
    ''' </summary>
    Private Function priv_SubPictureAtt_VTSM_VTS(ByVal SubPictureInfo As String) As SubPictureAtt_VTSM_VTS_Type
        priv_SubPictureAtt_VTSM_VTS.LanguageCode = Mid(SubPictureInfo, 3, 1) & Mid(SubPictureInfo, 4, 1)
        priv_SubPictureAtt_VTSM_VTS.CodeExtention = Asc(Mid(SubPictureInfo, 6, 1))
    End Function
    ''' <summary>
    ''' ParseVTS passes Byte arrays, so this is the overload it uses. ASCII decoding turns any byte
    ''' above 127 into "?", so such an extension byte reads as 63. CodingMode is left at 0.
    ''' </summary>
    Private Function priv_SubPictureAtt_VTSM_VTS(ByVal SubPictureInfo() As Byte) As SubPictureAtt_VTSM_VTS_Type
        priv_SubPictureAtt_VTSM_VTS.LanguageCode = System.Text.Encoding.ASCII.GetString(SubPictureInfo, 2, 2)
        priv_SubPictureAtt_VTSM_VTS.CodeExtention = Asc(System.Text.Encoding.ASCII.GetString(SubPictureInfo, 5, 1))

    End Function


    ''' <summary>
    ''' Reverses the bytes before BitConverter; on a little-endian machine this reads the file bytes
    ''' big-endian, so 00 00 01 02 gives 258. Two-byte reads go through ToInt16, so FF FF gives -1.
    ''' A len other than 2, 4 or 8 falls through and returns 0.
    ''' </summary>
    Private Function ConverttoLSBReturnInt(ByVal b() As Byte, ByVal idx As Integer, ByVal len As Integer) As Integer
        Dim tmpB(len - 1) As Byte
        For count As Integer = 0 To (len - 1)
            tmpB(count) = b(idx + count)
        Next
        System.Array.Reverse(tmpB)
        Select Case len
            Case 8
                Return CInt(BitConverter.ToInt64(tmpB, 0))
            Case 4
                Return BitConverter.ToInt32(tmpB, 0)
            Case 2
                Return BitConverter.ToInt16(tmpB, 0)
            Case Else
        End Select

    End Function

    ''' <summary>
    ''' Same copy without the reverse, so on a little-endian machine the bytes are read
    ''' little-endian; 02 01 gives 258.
    ''' </summary>
    Private Function ConverttoMSBReturnInt(ByVal b() As Byte, ByVal idx As Integer, ByVal len As Integer) As Integer
        Dim tmpB(len - 1) As Byte
        For count As Integer = 0 To (len - 1)
            tmpB(count) = b(idx + count)
        Next
        Select Case len
            Case 8
                Return CInt(BitConverter.ToInt64(tmpB, 0))
            Case 4
                Return BitConverter.ToInt32(tmpB, 0)
            Case 2
                Return BitConverter.ToInt16(tmpB, 0)
            Case Else
        End Select

    End Function
    ''' <summary>
    ''' Concatenates two hex digits per byte in order, so the first byte is the most significant.
    ''' For example, 00 00 0D DC becomes "00000DDC", which is 3548. hexString starts as Nothing,
    ''' which &amp; treats as empty.
    ''' </summary>
    Public Function ByteArrayToDecimal(ByVal b() As Byte, ByVal idx As Integer, ByVal len As Integer) As Integer
        Dim hexString As String
        For count As Integer = 0 To (len - 1)
            hexString = hexString & b(idx + count).ToString("X2")
        Next
        ByteArrayToDecimal = CLng("&H" & hexString) ' Return value with HEX converting string

    End Function

    ''' <summary>
    ''' Reads len bytes as ASCII text; bytes above 127 become "?".
    ''' </summary>
    Private Function ConverttoString(ByVal b() As Byte, ByVal idx As Integer, ByVal len As Integer) As String
        Dim tmpB(len - 1) As Byte
        For count As Integer = 0 To (len - 1)
            tmpB(count) = b(idx + count)
        Next
        Return System.Text.Encoding.ASCII.GetString(tmpB)
    End Function

    ''' <summary>
    ''' Val parses the "&amp;H" text as hexadecimal, so "20" gives 32. These values set the BCD band
    ''' limits below.
    ''' </summary>
    Private Function priv_HexStrToHex(ByVal ip_HexString) As Integer
        priv_HexStrToHex = Val("&H" & UCase(ip_HexString))
    End Function

    Private Function priv_HexTimeToDecTime(ByVal AmountHex As Byte) As Byte
        ' Converts a time value stored as binary coded decimal to its decimal value.
        Dim tmpByte As Byte
        tmpByte = AmountHex
        ' Subtracts 6 for each tens digit, turning BCD into decimal. For example, &H45 (69) falls
        ' in the &H40 band and becomes 69 - 24 = 45. Values under &H10, and bytes of &H60 and
        ' above, pass through unchanged.
        If tmpByte < &H10 Then
            tmpByte = tmpByte
        ElseIf tmpByte < priv_HexStrToHex("20") Then
            tmpByte -= 6
        ElseIf tmpByte < priv_HexStrToHex("30") Then
            tmpByte -= 12
        ElseIf tmpByte < priv_HexStrToHex("40") Then
            tmpByte -= 18
        ElseIf tmpByte < priv_HexStrToHex("50") Then
            tmpByte -= 24
        ElseIf tmpByte < priv_HexStrToHex("60") Then
            tmpByte -= 30
        End If
        Return tmpByte
    End Function
    ' This Function has to run to Read the ProgramChain information and
    ' Convert the data of PChain_maincontent to any usable format.
    Public Function OpenFile(ByVal Path As String) As Byte
        Dim tmpByteReturn As Byte
        ' Resets the count first, so after a failure only the title sets parsed during this call
        ' are counted.
        mTotNumIn_mIFO_VTS_Array = 0

        Try
            mIFO_VIDEOTS = ParseVIDEO_TS(Path & "\VIDEO_TS.IFO")

        Catch ex As Exception
            ' Any failure, including a missing file, becomes a general Exception with a fixed
            ' message; the original exception is not attached.
            Throw New Exception("Unable to access VIDEO_TS.IFO file.")

        End Try

        ' Read in the number of VTS(DVD IFO title) files can be listed
        ' in the dir.
        Dim filen As String
        Dim VTSFiles() As String
        ' GetFiles returns every VTS*.IFO match in an order .NET does not guarantee. A file's
        ' position in that list becomes its 1-based title-set index in the properties. The array
        ' is re-dimensioned to the match count, dropping any earlier data.
        VTSFiles = System.IO.Directory.GetFiles(Path & "\", "VTS*.IFO")
        ReDim mIFO_VTS_Array(VTSFiles.Length - 1)
        For Each filen In VTSFiles
            Try
                ' A parse failure ends the loop with an exception naming the file. Title sets read
                ' before it stay in the array and in the count.
                mIFO_VTS_Array(mTotNumIn_mIFO_VTS_Array) = ParseVTS(filen)
            Catch ex As Exception
                Throw New Exception("Unable to access " & filen & " file.")
            End Try
            mTotNumIn_mIFO_VTS_Array = mTotNumIn_mIFO_VTS_Array + 1
        Next

        ' tmpByteReturn is never assigned, so the function returns 0. Callers learn of failure
        ' only through the exceptions above.
        Return tmpByteReturn

    End Function
#End Region

End Class
