''' <summary>
''' Writes the small DVD and Blu-ray folders the tests read, with IFO files laid out as on a disc
''' (as shared/make_disc.py lays them): big-endian fields, BCD times at 25 fps.
''' </summary>
Friend Module TestDisc

    Private Const SECTOR As Integer = 2048

    Private Function Bcd(ByVal n As Integer) As Byte
        Return CByte((n \ 10) * 16 + n Mod 10)
    End Function

    Private Sub Put(ByVal buf() As Byte, ByVal pos As Integer, ByVal value As Long, ByVal size As Integer)
        For i As Integer = 0 To size - 1
            buf(pos + i) = CByte((value >> (8 * (size - 1 - i))) And &HFF)
        Next
    End Sub

    Public Function Audio(ByVal coding As Integer, ByVal channels As Integer, ByVal lang As String) As Byte()
        Return {CByte(coding << 5 Or 4), CByte(channels - 1), AscW(lang(0)), AscW(lang(1)), 0, 0, 0, 0}
    End Function

    Public Function Subpicture(ByVal lang As String) As Byte()
        Return {1, 0, AscW(lang(0)), AscW(lang(1)), 0, 1}
    End Function

    ''' <summary>VIDEO_TS.IFO; each title is {vtsn, vts_ttn, chapters}.</summary>
    Public Function Vmg(ByVal titleSets As Integer, ByVal regionMask As Byte, ByVal ParamArray titles As Integer()()) As Byte()
        Dim buf(SECTOR * 2 - 1) As Byte
        Encoding.ASCII.GetBytes("DVDVIDEO-VMG").CopyTo(buf, 0)
        buf(&H23) = regionMask
        Put(buf, &H26, 1, 2)
        Put(buf, &H28, 1, 2)
        Put(buf, &H3E, titleSets, 2)
        Put(buf, &HC4, 1, 4)
        Put(buf, SECTOR, titles.Length, 2)
        Put(buf, SECTOR + 4, 8 + 12 * titles.Length - 1, 4)
        For i As Integer = 0 To titles.Length - 1
            Dim e As Integer = SECTOR + 8 + 12 * i
            buf(e + 1) = 1
            Put(buf, e + 2, titles(i)(2), 2)
            buf(e + 6) = CByte(titles(i)(0))
            buf(e + 7) = CByte(titles(i)(1))
        Next
        Return buf
    End Function

    ''' <summary>
    ''' A VTS_nn_0.IFO holding one title in one program chain; each chapter lists its cells as
    ''' minutes, seconds, frames, minutes, ...
    ''' </summary>
    Public Function Vts(ByVal video() As Byte, ByVal audios As Byte()(), ByVal subs As Byte()(), ByVal chapters As Integer()()) As Byte()
        Dim buf(SECTOR * 3 - 1) As Byte
        Encoding.ASCII.GetBytes("DVDVIDEO-VTS").CopyTo(buf, 0)
        Put(buf, &HC4, 3, 4)
        Put(buf, &HC8, 1, 4)
        Put(buf, &HCC, 2, 4)
        video.CopyTo(buf, &H100)
        video.CopyTo(buf, &H200)
        Put(buf, &H202, audios.Length, 2)
        For i As Integer = 0 To audios.Length - 1
            audios(i).CopyTo(buf, &H204 + 8 * i)
        Next
        Put(buf, &H254, subs.Length, 2)
        For i As Integer = 0 To subs.Length - 1
            subs(i).CopyTo(buf, &H256 + 6 * i)
        Next

        ' PTT_SRPT in sector 1: chapter k of the title is program k of chain 1.
        Put(buf, SECTOR, 1, 2)
        Put(buf, SECTOR + 4, 8 + 4 + 4 * chapters.Length - 1, 4)
        Put(buf, SECTOR + 8, 12, 4)
        For k As Integer = 0 To chapters.Length - 1
            Put(buf, SECTOR + 12 + 4 * k, 1, 2)
            Put(buf, SECTOR + 14 + 4 * k, k + 1, 2)
        Next

        ' PGCIT in sector 2 with one chain at offset 16: program map at &HEC, cells after it.
        Dim pgc As Integer = SECTOR * 2 + 16
        Put(buf, SECTOR * 2, 1, 2)
        buf(SECTOR * 2 + 8) = &H81
        Put(buf, SECTOR * 2 + 12, 16, 4)
        Dim cellTable As Integer = &HEC + chapters.Length + 1
        Put(buf, pgc + &HE6, &HEC, 2)
        Put(buf, pgc + &HE8, cellTable, 2)
        buf(pgc + 2) = CByte(chapters.Length)
        Dim cell As Integer = 0
        For k As Integer = 0 To chapters.Length - 1
            buf(pgc + &HEC + k) = CByte(cell + 1)
            For c As Integer = 0 To chapters(k).Length - 1 Step 3
                Dim e As Integer = pgc + cellTable + 24 * cell
                buf(e + 5) = Bcd(chapters(k)(c))
                buf(e + 6) = Bcd(chapters(k)(c + 1))
                buf(e + 7) = CByte(&H40 Or Bcd(chapters(k)(c + 2)))
                cell += 1
            Next
        Next
        buf(pgc + 3) = CByte(cell)
        Return buf
    End Function

    Private Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "dvdid-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' A DVD folder holding VIDEO_TS: title set 1 has two audio tracks (English 6 channels, French
    ''' 2) and an English subtitle, three chapters, the second of two cells; title set 2 has one
    ''' German track and two chapters. The seed is the first cell's seconds and the size of a VOB,
    ''' so discs of other seeds differ in their IDs, TOCs and file sizes.
    ''' </summary>
    Public Function WriteDvd(ByVal seed As Integer) As String
        Dim root As String = NewFolder()
        Dim videoTs As String = Path.Combine(root, "VIDEO_TS")
        Directory.CreateDirectory(videoTs)
        File.WriteAllBytes(Path.Combine(videoTs, "VIDEO_TS.IFO"), Vmg(2, &HFE, {1, 1, 3}, {2, 1, 2}))
        File.WriteAllBytes(Path.Combine(videoTs, "VTS_01_0.IFO"), Vts({&H4D, &H1}, {Audio(0, 6, "en"), Audio(6, 2, "fr")}, {Subpicture("en")},
            {New Integer() {10, seed, 5}, New Integer() {20, 0, 0, 1, 30, 12}, New Integer() {5, 0, 0}}))
        File.WriteAllBytes(Path.Combine(videoTs, "VTS_02_0.IFO"), Vts({&H1, &H0}, {Audio(0, 2, "de")}, {},
            {New Integer() {2, 0, 0}, New Integer() {3, 15, 10}}))
        File.WriteAllBytes(Path.Combine(videoTs, "VTS_01_1.VOB"), New Byte(seed * 16 - 1) {})
        Return root
    End Function

    ''' <summary>A Blu-ray folder holding AACS\Unit_Key_RO.inf.</summary>
    Public Function WriteBluRay(ByVal seed As Integer) As String
        Dim root As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(root, "AACS"))
        Dim key(4095) As Byte
        For i As Integer = 0 To key.Length - 1
            key(i) = CByte((i * 7 + seed) Mod 256)
        Next
        File.WriteAllBytes(Path.Combine(root, "AACS", "Unit_Key_RO.inf"), key)
        Return root
    End Function

    Public Function WriteEmptyFolder() As String
        Return NewFolder()
    End Function

End Module
