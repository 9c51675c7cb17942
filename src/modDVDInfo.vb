Module modDVDInfo

#Region " Public Structures "

    ''' <summary>
    ''' Each array below is sized by its count field, and the counts are Short, so a level holds at
    ''' most 32767 entries.
    ''' </summary>
    Public Structure DVDINFO_

        ' Misc Info (not from web service)
        Dim VolumeName As String         ' volume name
        Dim Title As String              ' Name of Movie
        Dim CoverName As String          ' Name of cover image file
        Dim CoverUrl As String           ' source URL
        Dim BarCode As String            ' Barcode of DVD box
        Dim Year As Short                            ' year of production
        Dim Length As Short                          ' length of movie (minutes)
        Dim Side As Short                            ' DVD side
        Dim Rating As String             ' MPAA/MovieCODE rating

        ' Display Info
        Dim DisplayType As String        ' Full-Screen, etc.
        Dim TVSystem As Short           ' 0=NTSC, 1=PAL, 2=SECAM, 3=Don't Care

        ' Production Info
        Dim Genre As String
        Dim Studio As String
        Dim ProducedBy As String
        Dim InAssocWith As String

        ' More Info
        Dim Description As String        ' description (half page max)
        Dim Notes As String              ' notes (half page max)
        Dim Reviews As String            ' summary of reviews (half page)
        Dim RatingNotes As String        ' reason for MPAA rating
        Dim Other As String              ' extra info

        ' TOC Info
        Dim strTOC As String

        ' File status
        Dim FilesNeeded As Boolean       ' new files needed?

        ' Number of records in the following
        Dim RoleCount As Short           ' number of roles
        Dim SideCount As Short           ' number of media sides
        Dim StyleCount As Short          ' number of styles (??)

        ' Arrays
        Dim RoleInfo() As ROLEINFO_      ' dimensioned by RoleCount
        Dim SideInfo() As SIDEINFO_      ' dimensioned by SideCount
        Dim StyleInfo() As STYLEINFO_    ' dimensioned by StyleCount

    End Structure

    Public Structure STYLEINFO_
        ' Style names array (see styleinfo variable)
        ' This is for user-defined classifications
        ' of movies or TV shows (maybe style is a bad word)
        ' e.g., 007 bond, adventure, kids cartoon
        Dim StyleName As String         ' style name
    End Structure

    Public Structure SIDEINFO_

        Dim MediaKey As String
        Dim Win95VSN As String

        Dim TitleCount As Short         ' number of titles/chapters on side
        Dim SideNumber As Short         ' side number of current media (1-n)

        Dim TitleInfo() As TITLEINFO_   ' dim'd by TitleCount

    End Structure

    Public Structure ROLEINFO_

        ' Roles
        Dim ProperName As String         ' hold ProperName
        Dim FirstName As String          ' first name
        Dim LastName As String           ' last name
        Dim [Alias] As String                    ' alias
        Dim Role As String               ' role

    End Structure

    Public Structure TITLEINFO_

        Dim TitleName As String           ' Title (title of movie)
        Dim TitleNumber As Short         ' title number
        Dim ChapterCount As Short        ' Title/Chapter Count

        Dim ChapterInfo() As CHAPTERINFO_    ' Dim'd by ChapterCount

    End Structure

    Public Structure CHAPTERINFO_

        Dim ChapterTime As Integer
        Dim ChapterNumber As Short                   ' chapter number
        Dim ChapterName As String        ' Chapter (title of movie)
        Dim ChapterImage As String       ' start image

    End Structure

#End Region


    Private m_DiscXMLString As String ' The DVD-Data Structure, represented in one String
    Private m_UniqueID As String      ' The unique Movie-Identifier
    Private m_VolumeName As String    ' The volume Name of the original dvd or Filename Path

    Public m_DVDInfo As DVDINFO_

    ' Does what the name says
    Public Function DeleteDVDInfoStructures() As Boolean

        ' Walks sides and titles by SideCount and TitleCount, so each count must not exceed its
        ' array's length or the indexing throws; a count of zero skips that level.
        Dim side As Short
        Dim title As Short

        ' Initialize Sides
        For side = 0 To m_DVDInfo.SideCount - 1

            ' Initialize Titles
            For title = 0 To m_DVDInfo.SideInfo(side).TitleCount - 1

                ' Initialize Chapters
                ReDim m_DVDInfo.SideInfo(side).TitleInfo(title).ChapterInfo(0)

            Next title

            ' The chapter loop has to run before this, because this keeps only one default title
            ' and the other titles can no longer be reached.
            ReDim m_DVDInfo.SideInfo(side).TitleInfo(0)

        Next side

        ' Reset Side count and currently selected Sides
        ReDim m_DVDInfo.SideInfo(0)
        ' ReDim (0) leaves one default side, not an empty array, so SideCount = 0 is what marks
        ' the disc as unread; readers must go by the count, not the array length.
        m_DVDInfo.SideCount = 0

        ' Reset Current VTS number
        modIFO.m_CurrentVtsn = 0

        ' Always returns True; a count that does not match its array throws instead of returning
        ' False.
        Return True

    End Function

    ''' <summary>
    ''' Reads the titles of the disc whose VIDEO_TS.IFO is at path through modIFO and returns its
    ''' VTOC: the title count, then for each title its chapter count and its chapters' lengths in
    ''' frames, separated by single spaces. Returns "" when the IFO files cannot be opened.
    ''' </summary>
    Public Function LoadIFOData(ByVal path As String) As String

        Dim title As Byte
        Dim chapter As Short
        Dim ttinf As TT_SRP
        Dim ptt As PTT_SRP
        Dim entryCell As Byte
        Dim lastCell As Byte

        DeleteDVDInfoStructures()
        If Not GetDVDLib(path) Then Return ""

        m_DVDInfo.SideCount = 1
        ReDim m_DVDInfo.SideInfo(0)
        With m_DVDInfo.SideInfo(0)
            .SideNumber = 1
            .TitleCount = LIB_GetTTNCount()
            ReDim .TitleInfo(.TitleCount - 1)
            m_DVDInfo.strTOC = CStr(.TitleCount)

            For title = 1 To .TitleCount
                LIB_GetTitleInfo(title, ttinf)
                LIB_Load_VTS(ttinf.vtsn)
                .TitleInfo(title - 1).TitleNumber = title
                .TitleInfo(title - 1).ChapterCount = ttinf.ptt_ns
                ReDim .TitleInfo(title - 1).ChapterInfo(ttinf.ptt_ns - 1)
                m_DVDInfo.strTOC &= " " & ttinf.ptt_ns

                For chapter = 1 To ttinf.ptt_ns
                    LIB_VTS_GetChapterPGCinfo(ttinf.vts_ttn, chapter, ptt)
                    LIB_PGCI_LoadTitle_PGC(ptt.pgcn, 0)
                    With .TitleInfo(title - 1).ChapterInfo(chapter - 1)
                        .ChapterNumber = chapter
                        ' A chapter runs from its program's entry cell to the next program's entry
                        ' cell; the chain's last program runs to the end of its last cell.
                        entryCell = LIB_PGCI_GetProgEntryCell(ptt.pgn)
                        If ptt.pgn < LIB_PGCI_GetProgCount() Then
                            .ChapterTime = LIB_PGCI_GetFrameDiff(entryCell, LIB_PGCI_GetProgEntryCell(ptt.pgn + 1))
                        Else
                            lastCell = LIB_PGCI_GetCellCount()
                            .ChapterTime = LIB_PGCI_GetFrameDiff(entryCell, lastCell) + LIB_PGCI_GetCellFrameCount(lastCell)
                        End If
                        m_DVDInfo.strTOC &= " " & .ChapterTime
                    End With
                Next chapter
            Next title
        End With

        LIB_Unload_VTS()
        Return m_DVDInfo.strTOC

    End Function

End Module
