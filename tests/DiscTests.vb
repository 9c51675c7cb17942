' modIFO keeps the disc it reads in module state, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The local jobs: a disc's GD3 ID, TOC bytes, DVD info and VTOC read from the folders that
''' TestDisc writes, and language names.
''' </summary>
Public Class DiscTests

    Private ReadOnly Reader As New DVDMod

    Private Shared Function Sha1Hex(ByVal data() As Byte) As String
        Return BitConverter.ToString(New SHA1Managed().ComputeHash(data)).Replace("-", "")
    End Function

    ''' <summary>A zero byte, then each IFO's first 64 KiB followed by a zero byte.</summary>
    Private Shared Function ExpectedDvdID(ByVal videoTs As String) As String
        Dim data As New List(Of Byte) From {0}
        For Each name As String In {"VIDEO_TS.IFO", "VTS_01_0.IFO"}
            data.AddRange(File.ReadAllBytes(Path.Combine(videoTs, name)).Take(&H10000))
            data.Add(0)
        Next
        Return Sha1Hex(data.ToArray())
    End Function

    <Fact>
    Public Sub GetGD3ID_HashesTheIfoHeadsOfADvdAndTheKeyFileOfABluRay()
        Dim dvd As String = TestDisc.WriteDvd(1)
        Dim videoTs As String = Path.Combine(dvd, "VIDEO_TS")
        Assert.Equal(ExpectedDvdID(videoTs), Reader.GetGD3ID(dvd))
        Assert.Equal(Reader.GetGD3ID(dvd), Reader.GetGD3ID(videoTs))
        Assert.NotEqual(Reader.GetGD3ID(dvd), Reader.GetGD3ID(TestDisc.WriteDvd(2)))

        Dim bluRay As String = TestDisc.WriteBluRay(1)
        Assert.Equal(Sha1Hex(File.ReadAllBytes(Path.Combine(bluRay, "AACS", "Unit_Key_RO.inf"))), Reader.GetGD3ID(bluRay))

        Assert.Equal("", Reader.GetGD3ID(TestDisc.WriteEmptyFolder()))
    End Sub

    <Fact>
    Public Sub GetGD3ID_ReadsNoMoreThan64KiBOfAnIfo()
        Dim dvd As String = TestDisc.WriteDvd(3)
        Dim ifo As String = Path.Combine(dvd, "VIDEO_TS", "VIDEO_TS.IFO")
        Dim bytes As New List(Of Byte)(File.ReadAllBytes(ifo))
        bytes.AddRange(New Byte(&H10000) {})
        File.WriteAllBytes(ifo, bytes.ToArray())
        Dim before As String = Reader.GetGD3ID(dvd)
        Assert.Equal(ExpectedDvdID(Path.Combine(dvd, "VIDEO_TS")), before)

        bytes(bytes.Count - 1) = 1
        File.WriteAllBytes(ifo, bytes.ToArray())
        Assert.Equal(before, Reader.GetGD3ID(dvd))
    End Sub

    <Fact>
    Public Sub RetrieveDVDInfo_ReadsBackTheRegionsTitleSetsAndStreams()
        Dim dvd As String = TestDisc.WriteDvd(1)
        ' The first track of title set 1 becomes 96 kHz (bits 5-4 of its second byte) and 20-bit
        ' (bits 7-6).
        Dim vts As String = Path.Combine(dvd, "VIDEO_TS", "VTS_01_0.IFO")
        Dim bytes() As Byte = File.ReadAllBytes(vts)
        bytes(&H205) = bytes(&H205) Or &H50
        File.WriteAllBytes(vts, bytes)
        Dim info As DVDInfo = Reader.RetrieveDVDInfo(dvd)

        ' Region mask &HFE leaves only region 1 allowed.
        Assert.True(info.Region1)
        Assert.False(info.Region2)
        Assert.False(info.Region8)
        Assert.Equal(2, info.NumberOfTitleSets)
        Assert.Equal(2, info.ifos.Length)

        ' The title sets come in the order the folder lists them.
        Dim first As IFO = info.ifos.Single(Function(i) i.AudioTracks.Count = 2)
        Dim second As IFO = info.ifos.Single(Function(i) i.AudioTracks.Count = 1)
        Assert.Equal(3, first.Aspect_Ratio)
        Assert.Equal({"en", "fr"}, first.AudioTracks.Select(Function(a) a.LanguageCode))
        Assert.Equal({6, 2}, first.AudioTracks.Select(Function(a) a.NumberOfChannels))
        Assert.Equal({0, 6}, first.AudioTracks.Select(Function(a) a.CodingMode))
        Assert.Equal({1, 0}, first.AudioTracks.Select(Function(a) a.SampleRate))
        Assert.Equal({1, 0}, first.AudioTracks.Select(Function(a) a.Quantization))
        Assert.Equal({"en"}, first.Subtitles.Select(Function(s) s.LanguageCode))
        Assert.Equal(0, second.Aspect_Ratio)
        Assert.Equal("de", second.AudioTracks(0).LanguageCode)
        Assert.Equal(2, second.AudioTracks(0).NumberOfChannels)
        Assert.Empty(second.Subtitles)
    End Sub

    <Fact>
    Public Sub BuildDVDTOCStructureByteArray_HoldsEveryIfoOfADvdAndNothingForAnotherFolder()
        Dim toc() As Byte = Reader.BuildDVDTOCStructureByteArray(TestDisc.WriteDvd(1))
        Dim text As String = Encoding.ASCII.GetString(toc)
        Assert.StartsWith("DVDTOCINFO", text)
        ' The IFO count follows the tag and twelve Int16 fields.
        Assert.Equal(2, BitConverter.ToInt16(toc, 10 + 12 * 2))
        Assert.Contains("VTS_01_0", text)
        Assert.Contains("VTS_02_0", text)

        Assert.Null(Reader.BuildDVDTOCStructureByteArray(TestDisc.WriteEmptyFolder()))
    End Sub

    <Fact>
    Public Sub GetVTOC_GivesTheChapterLengthsOfEachDiscRead()
        ' Title 1: 10:01 + 5 frames; 20:00 and 1:30 + 12 in two cells; 5:00. Title 2: 2:00; 3:15 + 10.
        Assert.Equal("2 3 15030 32262 7500 2 3000 4885", Reader.GetVTOC(TestDisc.WriteDvd(1)))
        Assert.Equal("2 3 15055 32262 7500 2 3000 4885", Reader.GetVTOC(TestDisc.WriteDvd(2)))
        Assert.Equal("", Reader.GetVTOC(TestDisc.WriteEmptyFolder()))
    End Sub

    <Fact>
    Public Sub ClsDVD_SettingAnEarlyEntryKeepsTheEntriesParsedAfterIt()
        Dim dvd As New clsDVD
        dvd.OpenFile(Path.Combine(TestDisc.WriteDvd(1), "VIDEO_TS"))
        ' Title set 1 (two tracks; chapters of 1, 2 and 1 cells, the last 5 minutes long).
        Dim v As Byte = If(dvd.Number_of_audio_tracks(1) = 2, 1, 2)

        dvd.Application_Mode(v, 0) = 0
        Assert.Equal("fr", dvd.AudLanguageCode(v, 1))
        dvd.ChapterOffsetStart(v, 0, 0) = 0
        Assert.Equal(1, dvd.NumberofCellsperChapter(v, 0, 2))
        dvd.NumberofCellsperChapter(v, 0, 1) = 2
        Assert.Equal(1, dvd.NumberofCellsperChapter(v, 0, 2))
        dvd.CellPlaybackTimeHours(v, 0, 0, 0) = 0
        Assert.Equal(5, dvd.CellPlaybackTimeMinutes(v, 0, 2, 0))
    End Sub

    <Fact>
    Public Sub LanguageName_NamesATwoLetterCodeInAnyCase()
        Dim dvd As New clsDVD
        Assert.Equal("English", dvd.LanguageName("EN"))
        Assert.Equal("Deutsch", dvd.LanguageName("de"))
        Assert.Equal("Not Specified", dvd.LanguageName("  "))
        Assert.Null(dvd.LanguageName("qq"))
    End Sub

End Class
