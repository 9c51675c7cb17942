Module modIFO

    Public Structure PB_TM
        Public hrsBCD As Byte 'playback time hrs BCD (range 0 - 99)
        Public minBCD As Byte 'playback time min BCD (range 0 - 59)
        Public secBCD As Byte 'playback time sec BCD (range 0 - 59)
        ''' <summary>
        ''' The top two bits carry the frame rate code, and only the low six bits are BCD frames.
        ''' </summary>
        Public frmBCD As Byte 'playback time frames BCD (range 0 - 59/29)
    End Structure

    Public Structure C_PBI
        Public c_cat As CCAT_T
        Public c_pbtm As PB_TM
        Public first_vobu_sa As Integer
        Public first_ilvu_ea As Integer
        Public last_vobu_sa As Integer
        Public last_vobu_ea As Integer
    End Structure

    Public Structure CCAT_T
        Public cell_flags As Byte
        Public cell_type As Byte
        Public still_time As Byte
        Public command_num As Byte
    End Structure

    Public Structure LIB_PGCIINFO
        Public lsn, offset As Integer
        Public vobs_lsn As Integer
        Public [next], prev, go_up, xthis As Short
        Public program_count As Byte
        Public cell_count As Byte
        Public pre_cmd_count As Byte
        Public post_cmd_count As Byte
        Public cell_cmd_count As Byte
        Public playback_mode As Byte
        Public still_time As Byte
        Public playback_time As PB_TM
        Public Sub New(ByVal maxcell As Integer)
            ReDim pgmap(maxcell)
            ReDim cell(maxcell)
            ReDim celltime(maxcell)
        End Sub
        Public Sub Initialize()
        End Sub
        <VBFixedArray(255)> Public pgmap() As Byte
        <VBFixedArray(255)> Public cell() As C_PBI
        <VBFixedArray(255)> Public celltime() As Integer
    End Structure

    Public Structure LAYER_SRCH_T
        Public item_code As Short
        Public language As Short
        Public ttn As Short
        Public parental_id As Short
        Public pttn As Short
        Public cell As Short
        Public angle As Short
        Public aud_stream As Short
        Public subpic_stream As Short
        Public aud_chan As Short
    End Structure

    Public Structure VPGC_CAT

        Public vts_ttn As Byte 'set only for VMG PGC cat.
        Public block_type As Byte 'bit 4-5 of block_type
        Public parental_id As Short 'vmg & vmgm = 5 ttn,vtsm = 5 menu
    End Structure

    Public Structure VTS_PGCI_SRP

        Public vts_pgc_cat As VPGC_CAT
        Public vts_pgci_sa As Integer
    End Structure

    Public Structure IT_TXT_SRP
        Public it_txt_idcd As Byte    'bit 0-4 only
        Public reserved As Byte
        Public it_txt_sa As Short
    End Structure

    Public Structure TXTDT_LU_SRP
        Public txtdt_lcd As Short
        Public reserved As Byte
        Public chrs As Byte
        Public txtdt_lu_sa As Integer
    End Structure

    Public Structure TT_SRP

        Public tt_pb_ty As Byte '-Bit  0     0b - One sequential PGC titles 1b - Other 'Bit 1-5 	0 ‐ Set to zero 'Bit 6     0b - No angle control info. 1b - Angle control info 'Bit 7     Continuous playback of each angle 0b - No 1b - Yes , rest ignored
        Public agl_ns As Byte '-number of angle, 1 - 9, n in decimal coded
        Public ptt_ns As Short '-number of PTT (Chapters). 1-99, nn in BCD coded
        Public tt_ptl_id_fld As Short 'bit 0-2 PTL_LVL_UNSPEC 'bit 3-14, VMG parental id field b0 = 1 parental level 1 available parental levels with bit = 1 are available 'bit 15  Unspecified vmg parental mask bit
        Public vtsn As Byte '-VTS Number, 1-99 nn in BCD coded VTS number
        Public vts_ttn As Byte ' - VTS_TTN = Title number in VTS. 1-9 ,n in decimal coded
        Public vts_sa As Integer ' - Start Sector Address in blocks, pointing to VTS_PTT_SRPT pack
    End Structure

    Public Structure PTT_SRP
        Public pgcn As Short
        Public res As Byte
        Public pgn As Byte
    End Structure

    Public Structure PGC_INFO
        Public VtsTTN As Byte
        Public PgcBlockMode As Byte
        Public PgcBlockType As Byte
        Public menu_id As Byte '1, 2/3, 4, 8, 16, 32
        Public pgcn As Short
        Public PgcPTLId As Short
        Public pgci_sa As Integer
    End Structure

    Public Pgci As LIB_PGCIINFO
    Public m_VmgFile As Short
    Public m_VtsFile As Short
    Public m_szFilePath As String
    Public m_tt_srpt_rlbn As Integer
    Public m_txtdt_mg_rlbn As Integer
    Public m_TotalVolumes, m_VolumeNumber As Short
    Public m_DiscSide As Short
    Public m_RegionCode As Short
    Public m_VTSCount As Short
    Public m_TTNCount As Short
    Public m_Initialized As Boolean
    Public m_TTSearch() As TT_SRP
    Public m_VTS_vobs_rlbn As Integer
    Public m_pgcit_rlbn As Integer
    Public m_ptt_srpt_rlbn As Integer
    Public m_tv_system, m_aspect_ratio As Byte
    Public m_TitleCount As Byte
    Public m_CurrentVtsn As Byte
    Public m_ptt_srp_count As Short
    Public m_TTUindex() As Integer
    Public m_PTTSrch() As PTT_SRP

    Private Const INVALID_LSN As Integer = &H7FFFFFFF
    Private Const DVD_SECTOR_SIZE As Short = 2048
    Private Const OFFSET_4 As Double = &H100000000L
    Private Const MAXINT_4 As Double = &H7FFFFFFFL
    Private Const OFFSET_2 As Integer = &H10000
    Private Const MAXINT_2 As Short = &H7FFF

    'number limits
    Private Const MAX_TTN As Short = 99
    Private Const MAX_VTSN As Short = 99
    Private Const MAX_VTS_TTN As Short = 99
    Private Const MAX_TTU As Short = 99
    Private Const MAX_PGCN As Short = 32767
    Private Const MAX_CHAPTER As Short = 999
    Private Const MAX_PTTN As Short = 999
    Private Const MAX_CELL As Short = 255
    Private Const MAX_TOTAL_COMMANDS As Short = 128
    Private Const MAX_PGN As Short = 99
    Private Const MAX_HL_BTNN As Short = 36
    Private Const MAX_CTYS As Short = 255

    'PTL_MAIT_T ptl_mait
    Private Const PTL_LVL_UNSPEC As Short = 15
    'VTS_TTU_SRPT vts_ttu_srpt ' note calc playtime for total titles in VTS
    Private Const VTS_TTU_NS As Short = &H0 ' vts_ttu_srpt offset

    'VTS_PTT_SRPT vts_ptt_srpt
    Private Const VTS_PTT_SRPT_EA As Short = 4
    Private Const TTU_SRPS As Short = &H8 ' vts_ttu_srpt, vts_ptt_srpt

    'vtsi raw offsets
    Private Const VTS_CAT As Short = &H22
    Private Const VTSM_VOBS_SA As Short = &HC0
    Private Const VTSTT_VOBS_SA As Short = &HC4
    Private Const VTS_PTT_SRPT_SA As Short = &HC8
    Private Const VTS_PGCIT_SA As Short = &HCC
    Private Const VTSM_PGCI_UT_SA As Short = &HD0
    Private Const VTS_TMAPT_SA As Short = &HD4
    Private Const VTSM_C_ADT_SA As Short = &HD8
    Private Const VTSM_VOBU_ADMAP_SA As Short = &HDC
    Private Const VTS_C_ADT_SA As Short = &HE0
    Private Const VTS_VOBU_ADMAP_SA As Short = &HE4
    Private Const VTSM_V_ATR As Short = &H100
    Private Const VTSM_AST_NS As Short = &H102
    Private Const VTSM_AST_ATRT As Short = &H104
    Private Const VTSM_SPST_NS As Short = &H154
    Private Const VTSM_SPST_ATRT As Short = &H156
    Private Const VTS_V_ATR As Short = &H200
    Private Const VTS_AST_NS As Short = &H202
    Private Const VTS_AST_ATRT As Short = &H204
    Private Const VTS_SPST_NS As Short = &H254
    Private Const VTS_SPST_ATRT As Short = &H256
    Private Const VTS_MU_AST_ATRT As Short = &H318

    'VMG.vmg_tt_srpt offsets
    Private Const TT_NS As Short = &H0 'Words
    Private Const TT_SRPT_EA As Short = &H4
    Private Const TT_SRPS As Short = &H8 'Double Words

    'vmgi raw offsets
    Private Const VMG_CAT As Short = &H22
    Private Const VLMS_ID As Short = &H26
    Private Const VTS_NS As Short = &H3E
    Private Const PVR_ID As Short = &H40
    Private Const FP_PGCI_SA As Short = &H84
    Private Const VMGM_VOBS_SA As Short = &HC0
    Private Const TT_SRPT_SA As Short = &HC4
    Private Const VMGM_PGCI_UT_SA As Short = &HC8
    Private Const PTL_MAIT_SA As Short = &HCC
    Private Const VTS_ATRT_SA As Short = &HD0
    Private Const TXTDT_MG_SA As Short = &HD4
    Private Const VMGM_C_ADT_SA As Short = &HD8
    Private Const VMGM_VOBU_ADMAP_SA As Short = &HDC
    Private Const VMGM_V_ATR As Short = &H100
    Private Const VMGM_AST_NS As Short = &H102
    Private Const VMGM_AST_ATRT As Short = &H104
    Private Const VMGM_SPST_NS As Short = &H154
    Private Const VMGM_SPST_ATRT As Short = &H156

    'C_PBI.cel_pbi offsets
    Private Const PGC_CNT As Short = &H0
    Private Const PGC_PB_TM As Short = &H4
    Private Const PGC_UOP_CTL As Short = &H8
    Private Const PGC_AST_CTLT As Short = &HC
    Private Const PGC_SPST_CTLT As Short = &H1C
    Private Const PGC_NV_CTL As Short = &H9C
    Private Const PGC_SP_PLT As Short = &HA4
    Private Const PGC_CMDT_SA As Short = &HE4
    Private Const PGC_PGMAP_SA As Short = &HE6
    Private Const C_PBIT_SA As Short = &HE8
    Private Const C_POSIT_SA As Short = &HEA

    'C_PBI.c_gat.cell_gags
    Private Const BLOCK_MODE_MASK As Short = &HC0 'Bit 6 – 7  
    Private Const NOT_IN_BLOCK As Short = &H0 '00b Cell is not a part of a block.
    Private Const FIRST_IN_BLOCK As Short = &H40 '01b Cell is the first cell in a block.
    Private Const IN_BLOCK As Short = &H80 '10b Cell is neither the first nor the last cell in the block.
    Private Const LAST_IN_BLOCK As Short = &HC0 '11b Cell is the last cell in a block.

    Public Function GetDVDLib(ByRef szFilePath As String) As Boolean

        Dim pos As Short

        m_szFilePath = szFilePath
        ReDim m_TTSearch(MAX_TTN - 1), m_TTUindex(MAX_VTS_TTN - 1), m_PTTSrch(MAX_PTTN - 1)
        Pgci = New LIB_PGCIINFO(MAX_CELL)
        ' The text before "VIDEO_TS.IFO" is kept as the folder prefix for the VTS files. A path
        ' without that name returns False and opens nothing.
        pos = InStr(m_szFilePath, "VIDEO_TS.IFO")
        If pos Then
            m_szFilePath = Left(m_szFilePath, pos - 1)
            m_VmgFile = FreeFile()
            FileOpen(m_VmgFile, m_szFilePath & "VIDEO_TS.IFO", OpenMode.Binary, OpenAccess.Read, OpenShare.Default)
            If LIB_Load_VMGI() Then
                If LIB_Load_TT_SRPT() Then
                    m_Initialized = True
                    If LIB_Load_VTS(1) Then
                        GetDVDLib = True
                    End If
                End If
            End If
            ' The VMG file is closed once its tables are cached in memory. The VTS file opened by
            ' LIB_Load_VTS stays open.
            FileClose(m_VmgFile)
            m_VmgFile = Nothing
        End If

    End Function
    'This routine reads VIDEO_TS.IFO file.
    Public Function LIB_Load_VMGI() As Boolean
        Dim i, j As Integer, buf As String = Nothing
        i = 0 : j = 12
        VMG_Read(buf, 0, 0, 12)
        i = 0 : j = VLMS_ID
        m_TotalVolumes = VMG_Read16(i, j)
        i = 0 : j = VLMS_ID + 2
        m_VolumeNumber = VMG_Read16(i, j)
        i = 0 : j = VLMS_ID + 4
        ' Only the low two bits of this byte are kept as the disc side.
        m_DiscSide = VMG_Read8(i, j) And &H3
        i = 0 : j = VMG_CAT + 1
        m_RegionCode = VMG_Read8(i, j)
        i = 0 : j = VTS_NS
        ' Only the low seven bits count as the number of title sets.
        m_VTSCount = VMG_Read16(i, j) And &H7F
        i = 0 : j = TT_SRPT_SA
        m_tt_srpt_rlbn = VMG_Read32(i, j)
        i = 0 : j = TXTDT_MG_SA
        m_txtdt_mg_rlbn = VMG_Read32(i, j)

        If m_VTSCount > 0 And m_VTSCount <= MAX_VTSN And m_tt_srpt_rlbn <> 0 Then
            ' The header values are read before this check, but the load only succeeds when the
            ' file starts with the VMG identifier, the VTS count is 1 to 99, and the title search
            ' table address is nonzero.
            If Left(buf, 12) = "DVDVIDEO-VMG" Then
                LIB_Load_VMGI = True
            End If
        End If
    End Function
    'This routine builds TT_SRPT structure from the VIDEO_TS.IFO file.
    Public Function LIB_Load_TT_SRPT() As Boolean
        Dim i As Short, n As Integer, t As TT_SRP

        m_TTNCount = VMG_Read16(m_tt_srpt_rlbn, 0)
        If m_TTNCount > 0 And m_TTNCount <= MAX_TTN Then
            'build a ttsearch index
            For i = 0 To m_TTNCount - 1
                ' The title search pointers are 12-byte entries starting 8 bytes into the table's
                ' sector.
                n = m_tt_srpt_rlbn * DVD_SECTOR_SIZE + TT_SRPS + i * Len(t) + 1
                FileGet(m_VmgFile, m_TTSearch(i), n)
                ' Only vts_sa and ptt_ns are byte-swapped. tt_ptl_id_fld stays in disc byte order.
                m_TTSearch(i).vts_sa = MUNGE32(m_TTSearch(i).vts_sa)
                m_TTSearch(i).ptt_ns = MUNGE16(m_TTSearch(i).ptt_ns)
            Next
            LIB_Load_TT_SRPT = True
        End If

    End Function
    'This routine reads VTS_XX_0.IFO file.
    Public Function LIB_Load_VTS(ByRef vtsn As Byte) As Boolean
        Dim f As String

        If LIB_Check_VTSN(vtsn) Then
            ' A VTS that is already loaded is reused as it is. Any other VTS number first drops
            ' the loaded PGC and closes the previous VTS file.
            If vtsn = m_CurrentVtsn Then
                LIB_Load_VTS = True
                Exit Function
            End If

            LIB_Unload_PGCI()
            LIB_Unload_VTS()

            ' The VTS number is padded to two digits, so 1 gives VTS_01_0.IFO.
            f = m_szFilePath & "VTS_" & vtsn.ToString.PadLeft(2, "0") & "_0.IFO"
            m_VtsFile = FreeFile()
            If Dir(f) <> "" Then
                FileOpen(m_VtsFile, f, OpenMode.Binary, OpenAccess.Read, OpenShare.Default)

                m_VTS_vobs_rlbn = VTS_Read32(0, VTSTT_VOBS_SA)
                m_ptt_srpt_rlbn = VTS_Read32(0, VTS_PTT_SRPT_SA)
                m_pgcit_rlbn = VTS_Read32(0, VTS_PGCIT_SA)
                m_tv_system = VTS_Read8(0, VTS_V_ATR)
                m_aspect_ratio = m_tv_system
                ' In the video attribute byte, bits 2-3 hold the aspect ratio and bits 4-5 hold
                ' the TV system. For example, &H1C gives aspect 3 and system 1.
                m_aspect_ratio = (m_aspect_ratio \ 4) And &H3
                m_tv_system = (m_tv_system \ 16) And &H3

                If m_VTS_vobs_rlbn <> 0 And m_ptt_srpt_rlbn <> 0 And m_pgcit_rlbn <> 0 Then
                    If LIB_Load_VTS_PTT_SRPT() Then
                        ' m_CurrentVtsn is set only after the PTT table loads, so a failed load is
                        ' retried on the next call.
                        m_CurrentVtsn = vtsn
                        LIB_Load_VTS = True
                    End If
                End If
            Else
                LIB_Load_VTS = False
                ' The handle taken from FreeFile is dropped when the file is missing, so
                ' LIB_Unload_VTS will not try to close it.
                m_VtsFile = Nothing
            End If
        End If

    End Function
    'This routine builds the 2 dimension array for the VTS_PTT_SRPTs.
    Public Function LIB_Load_VTS_PTT_SRPT() As Boolean
        Dim n As Integer, ttncnt As Short
        Dim pttncnt As Integer, j, k As Integer
        Dim p As PTT_SRP
        Dim TableLen As Integer
        ttncnt = VTS_Read16(m_ptt_srpt_rlbn, 0)
        m_TitleCount = ttncnt And &HFF
        ' The end address is inclusive and counts from the table start. Adding 1 and subtracting
        ' the 8-byte header leaves the byte length of the offset table plus the PTT entries.
        n = VTS_Read32(m_ptt_srpt_rlbn, VTS_PTT_SRPT_EA) + 1 - TTU_SRPS
        TableLen = m_TitleCount * Len(TableLen)
        ' Example: 2 titles with an end address of 55 gives 48 - 8 = 40 bytes of PTT entries. At 4
        ' bytes each, that makes 10 entries.
        pttncnt = n - TableLen
        m_ptt_srp_count = pttncnt / Len(p)
        If m_TitleCount > 0 And m_TitleCount <= MAX_VTS_TTN Then
            'Read in one cell at a time the index into the ptt search array for the beginning of the PTTs for each TTN.
            For j = 0 To m_TitleCount - 1
                m_TTUindex(j) = VTS_Read32(m_ptt_srpt_rlbn, TTU_SRPS + j * Len(j))
                ' This converts each title's byte offset, measured from the table start, into an
                ' index into m_PTTSrch. For example, with 2 titles an offset of 28 becomes (28 -
                ' 16) / 4 = 3.
                m_TTUindex(j) = (m_TTUindex(j) - (TableLen + TTU_SRPS)) / Len(p)
            Next
            If m_ptt_srp_count > 0 And m_ptt_srp_count <= MAX_PTTN Then
                'Build the PTT Search Indexes
                For k = 0 To m_ptt_srp_count - 1
                    ' The PTT entries start right after the 8-byte header and the 4-byte-per-title
                    ' offset table.
                    n = m_ptt_srpt_rlbn * DVD_SECTOR_SIZE + TTU_SRPS + TableLen + k * Len(p) + 1
                    FileGet(m_VtsFile, m_PTTSrch(k), n)
                    m_PTTSrch(k).pgcn = MUNGE16(m_PTTSrch(k).pgcn)
                Next
                LIB_Load_VTS_PTT_SRPT = True
            End If
        End If
    End Function
    'This verifies the vtsn value for VIDEO_TS.IFO file.
    Public Function LIB_Check_VTSN(ByRef vtsn As Byte) As Boolean
        If vtsn > 0 And vtsn <= m_VTSCount Then
            LIB_Check_VTSN = True
        End If
    End Function
    'This routine unloads the Pgci structure.
    'Note:  It appears that I may have to run the LIB_Load_PGCI procedure to get the new ChapterCount, CellCount, etc...
    Public Sub LIB_Unload_PGCI()
        ' Marking the offset as INVALID_LSN means the next LIB_Load_PGCI call cannot match a stale
        ' offset.
        Pgci.lsn = INVALID_LSN
        Pgci.vobs_lsn = INVALID_LSN
        Pgci.offset = INVALID_LSN
        ' A zero xthis makes the program and cell counts read as 0, so every cell and program
        ' number check fails until a PGC loads.
        Pgci.xthis = 0
    End Sub
    Public Function Load_CPBIT() As Boolean

        Dim n, x As Integer, i As Byte
        Dim j As Short
        Dim p As C_PBI
        x = Pgci.offset + C_PBIT_SA
        ' This is the table offset relative to the start of the PGC. When it is 0, no cells are
        ' read, yet the function still returns True.
        j = VTS_Read16(Pgci.lsn, x)
        If j Then
            For i = 0 To Pgci.cell_count - 1
                n = Pgci.lsn * DVD_SECTOR_SIZE + Pgci.offset + j + Len(p) * i + 1
                ' Only the byte fields (c_cat and c_pbtm) are used. The Integer sector fields stay
                ' in disc byte order because they are never munged.
                FileGet(m_VtsFile, Pgci.cell(i), n)
                'No point in munging 256 byte words
                If i Then
                    ' celltime holds each cell's starting frame, counted from the start of the
                    ' PGC. With cell lengths of 100 and 250 frames, the values are 0, 100 and 350.
                    Pgci.celltime(i) = Pgci.celltime(i - 1) + (LIB_GetTotalFrames(Pgci.cell(i - 1).c_pbtm))
                Else
                    Pgci.celltime(0) = 0
                End If

            Next
        End If

        Load_CPBIT = True

    End Function
    Public Function Load_PGMAP() As Boolean
        Dim x, i As Integer, progmap As Short

        If (Pgci.cell_count) Then
            i = Pgci.offset + PGC_PGMAP_SA
            progmap = VTS_Read16(Pgci.lsn, i)
            ' A zero map offset means there is no program map, and the function reports False.
            If progmap = Nothing Then
                Load_PGMAP = False
            Else
                x = Pgci.lsn * DVD_SECTOR_SIZE + Pgci.offset + progmap + 1
                ' pgmap is filled to its full array length in one read. pgmap(k) is the entry cell
                ' of program k + 1.
                FileGet(m_VtsFile, Pgci.pgmap, x, False, False)
                'No point in munging 256 byte words
                Load_PGMAP = True
            End If
        Else
            Load_PGMAP = True
        End If

    End Function
    Public Sub LIB_Unload_VTS()
        ' Only a nonzero handle is closed. Every cached VTS value is then reset, so LIB_Load_VTS
        ' reopens the file from scratch.
        If m_VtsFile Then
            FileClose(m_VtsFile)
        End If
        m_VtsFile = Nothing
        m_CurrentVtsn = Nothing
        m_VTS_vobs_rlbn = Nothing
        m_ptt_srpt_rlbn = Nothing
        m_pgcit_rlbn = Nothing
        m_aspect_ratio = Nothing
        m_tv_system = Nothing
    End Sub
    'This routine returns the TTINF structure from VIDEO_TS.IFO file.
    Public Function LIB_GetTitleInfo(ByRef ttn As Byte, ByRef ttinf As TT_SRP) As Boolean
        If m_Initialized Then
            If LIB_Check_TTN(ttn) Then
                ' Title numbers are 1-based, while m_TTSearch is 0-based.
                ttinf = m_TTSearch(ttn - 1)
                LIB_GetTitleInfo = True
            End If
        End If
    End Function
    Public Function LIB_Check_TTN(ByRef ttn As Byte) As Boolean
        If ttn > 0 And ttn <= LIB_GetTTNCount() Then LIB_Check_TTN = True
    End Function
    Public Function LIB_GetTTNCount() As Byte
        If m_Initialized Then LIB_GetTTNCount = m_TTNCount
    End Function
    'This routine looks at a structure to determine the ptt_ns
    Public Function LIB_TTN_GetChapterCount(ByRef ttn As Byte) As Short
        If LIB_Check_TTN(ttn) Then LIB_TTN_GetChapterCount = m_TTSearch(ttn - 1).ptt_ns
    End Function
    Public Function LIB_VMG_IsReady() As Boolean
        LIB_VMG_IsReady = m_Initialized
    End Function
    'This routine will give programcount and cellcount values for a title.
    Public Function LIB_VTS_GetChapterPGCinfo(ByRef vts_ttn As Byte, ByRef chapter As Short, ByRef ptt As PTT_SRP) As Boolean
        If LIB_Check_VTS_TTN(vts_ttn) AndAlso chapter > 0 AndAlso m_TTUindex(vts_ttn - 1) + chapter <= If(vts_ttn < m_TitleCount, m_TTUindex(vts_ttn), m_ptt_srp_count) Then
            ' The entry is the title's first PTT index plus chapter - 1. A title's chapters end
            ' where the next title's begin, and the last title's at the end of the table.
            ptt = m_PTTSrch(m_TTUindex(vts_ttn - 1) + chapter - 1)
            LIB_VTS_GetChapterPGCinfo = True
        End If
    End Function
    Public Function LIB_Check_VTS_TTN(ByRef vts_ttn As Byte) As Boolean
        If vts_ttn > 0 And vts_ttn <= m_TitleCount Then
            LIB_Check_VTS_TTN = True
        End If
    End Function
    'This routine returns integer values Not In Block (0), First in Block (64), In Block (128), Last in Block (192).
    Public Function LIB_PGCI_GetCellBlockMode(ByRef cell_num As Byte) As Byte
        If LIB_PGCI_CheckCellNum(cell_num) Then
            ' The result is one of the four block-mode values, with bits 6-7 of cell_flags.
            LIB_PGCI_GetCellBlockMode = (Pgci.cell(cell_num - 1).c_cat.cell_flags And BLOCK_MODE_MASK)
        End If
    End Function
    'This routine gives the cellcount currently being processed.
    Public Function LIB_PGCI_GetProgEntryCell(ByRef pg_num As Byte) As Byte
        If LIB_PGCI_CheckProgNum(pg_num) Then LIB_PGCI_GetProgEntryCell = Pgci.pgmap(pg_num - 1)
    End Function
    Public Function LIB_PGCI_CheckProgNum(ByRef pg_num As Byte) As Boolean
        If pg_num > 0 And pg_num <= LIB_PGCI_GetProgCount() Then LIB_PGCI_CheckProgNum = True
    End Function
    'This routine gives programcount for a single chapter.
    Public Function LIB_PGCI_GetProgCount() As Byte
        ' This is 0 whenever no PGC is loaded.
        If Pgci.xthis > 0 Then LIB_PGCI_GetProgCount = Pgci.program_count
    End Function
    'This routine gives the cellcount.  Multiply by the programcount to get total cell count for a title.
    Public Function LIB_PGCI_GetCellCount() As Byte
        If Pgci.xthis > 0 Then LIB_PGCI_GetCellCount = Pgci.cell_count
    End Function
    Public Function LIB_PGCI_CheckCellNum(ByRef cell_num As Byte) As Boolean
        If cell_num > 0 And cell_num <= LIB_PGCI_GetCellCount() Then LIB_PGCI_CheckCellNum = True
    End Function
    'This routine gives the time in frames for a chapter 'cell playback time'.
    Public Function LIB_PGCI_GetCellFrameCount(ByRef cell_num As Byte) As Integer
        If LIB_PGCI_CheckCellNum(cell_num) Then LIB_PGCI_GetCellFrameCount = LIB_GetTotalFrames(Pgci.cell(cell_num - 1).c_pbtm)
    End Function
    'This routine returns the frame base. Good for return values like title AudioLength.
    Public Function LIB_PGCI_GetFrameDiff(ByRef startcell As Byte, ByRef endcell As Byte) As Integer
        If LIB_PGCI_CheckCellNum(startcell) And LIB_PGCI_CheckCellNum(endcell) Then
            ' This gives the distance between the starts of the two cells, so the end cell's own
            ' length is not included. With celltime 0, 100, 350, cells 1 to 3 give 350.
            LIB_PGCI_GetFrameDiff = Pgci.celltime(endcell - 1) - Pgci.celltime(startcell - 1)
        End If
    End Function
    'This routine returns the decimal value of bcd_byte.
    Public Function BCD2dec(ByRef bcd_byte As Byte) As Byte
        ' Example: &H59 gives 9 + 10 * 5 = 59. The input must hold two BCD digits.
        BCD2dec = (bcd_byte And &HF) + 10 * (bcd_byte \ &H10)
    End Function
    'This routine returns the BCD encoded value of dec_byte.
    Public Function DEC2bcd(ByRef dec_byte As Byte) As Byte
        ' Example: 59 gives &H50 Or 9, which is &H59. Inputs must be 0 to 99.
        DEC2bcd = ((dec_byte \ 10) * &H10) Or (dec_byte Mod 10)
    End Function
    'This routine returns and interprets the time told in the time structure PB_TM.
    Public Function LIB_GetTotalFrames(ByRef time As PB_TM) As Integer
        ' The top two bits of frmBCD give the frame rate: 01 means 25 fps, and any other value is
        ' treated as 30. The low six bits are BCD frames. For example, 00:01:02 with frmBCD &H52
        ' gives 62 * 25 + 12 = 1562 frames.
        Dim n As Integer = (time.frmBCD \ 64) And 3
        If n = 1 Then n = 25 Else n = 30
        Dim frs As Integer = LIB_GetTotalSeconds(time) * n
        frs += BCD2dec(time.frmBCD And &H3F)
        LIB_GetTotalFrames = frs
    End Function
    'This routine returns time in seconds from the time structure PB_TM.
    Public Function LIB_GetTotalSeconds(ByRef time As PB_TM) As Short
        ' The result is a Short, so the total must stay at or below 32767 seconds.
        LIB_GetTotalSeconds = BCD2dec(time.hrsBCD) * 3600 + BCD2dec(time.minBCD) * 60 + BCD2dec(time.secBCD)
    End Function
    'This routine loads the Pgci structure
    Public Function LIB_Load_PGCI(ByRef pgcn As Short, ByRef pgci_sa As Integer) As Boolean
        Dim n As Integer

        ' A true comparison is -1, so this And is nonzero only when pgci_sa is nonzero and equals
        ' the offset already loaded. A repeat call for the same PGC then reuses Pgci without
        ' reading the file.
        If (pgci_sa And (pgci_sa = Pgci.offset)) Then
            LIB_Load_PGCI = True
        Else
            LIB_Unload_PGCI()
            If pgci_sa Then
                Pgci.offset = pgci_sa
                ' PGC start addresses are relative to the PGCIT, so the PGC is read from that
                ' sector with pgci_sa as the byte offset.
                Pgci.lsn = m_pgcit_rlbn
                Pgci.vobs_lsn = m_VTS_vobs_rlbn
                If Pgci.lsn <> INVALID_LSN Then
                    Pgci.xthis = pgcn
                    ' Byte 2 holds the program count in its low seven bits, and byte 3 holds the
                    ' cell count.
                    Pgci.program_count = VTS_Read8(Pgci.lsn, Pgci.offset + PGC_CNT + 2) And &H7F
                    Pgci.cell_count = VTS_Read8(Pgci.lsn, Pgci.offset + PGC_CNT + 3)
                    n = Pgci.lsn * DVD_SECTOR_SIZE + Pgci.offset + PGC_PB_TM + 1
                    FileGet(m_VtsFile, Pgci.playback_time, n)
                    ' The next and previous PGC numbers keep only 15 bits. go_up is kept whole.
                    Pgci.next = VTS_Read16(Pgci.lsn, Pgci.offset + PGC_NV_CTL + 0) And MAXINT_2
                    Pgci.prev = VTS_Read16(Pgci.lsn, Pgci.offset + PGC_NV_CTL + 2) And MAXINT_2
                    Pgci.go_up = VTS_Read16(Pgci.lsn, Pgci.offset + PGC_NV_CTL + 4)
                    Pgci.playback_mode = VTS_Read8(Pgci.lsn, Pgci.offset + PGC_NV_CTL + 6)
                    Pgci.still_time = VTS_Read8(Pgci.lsn, Pgci.offset + PGC_NV_CTL + 7)
                    ' The cell and program map tables are read only when both counts are nonzero.
                    ' Without them, celltime and pgmap keep their earlier contents.
                    If Pgci.program_count > 0 And Pgci.cell_count > 0 Then
                        Load_CPBIT()
                        Load_PGMAP()
                    End If
                    LIB_Load_PGCI = True
                End If
            End If
        End If

    End Function
    Public Function LIB_PGCI_LoadTitle_PGC(ByRef pgcn As Short, ByRef search_vts_ttn As Byte) As Boolean
        Dim i, p As Short, n, pgci_sa As Integer
        Dim s As VTS_PGCI_SRP

        If m_CurrentVtsn Then
            p = VTS_Read16(m_pgcit_rlbn, 0)
            ' A nonzero search_vts_ttn restarts the scan at PGC 1. A zero value loads the PGC
            ' given by pgcn directly.
            If search_vts_ttn Then pgcn = 1
            If p <> 0 And pgcn <> 0 And pgcn <= p Then
                ' The PGCIT begins with a 16-bit PGC count, then holds 8-byte search pointers
                ' starting at byte 8.
                For i = pgcn - 1 To p - 1
                    n = m_pgcit_rlbn * DVD_SECTOR_SIZE + 8 + i * Len(s) + 1
                    FileGet(m_VtsFile, s, n)
                    With s.vts_pgc_cat
                        Dim vts_ttn As Byte = .vts_ttn
                        Dim menu_id As Byte = vts_ttn
                        vts_ttn = vts_ttn And &H80

                        menu_id = menu_id And &H7F '1, 2/3, 4, 8, 16, 32

                        pgci_sa = MUNGE32(s.vts_pgci_sa)

                        ' pgcn is ByRef, so the caller receives the 1-based number of the last PGC
                        ' examined.
                        pgcn = i + 1

                        ' A match needs the low seven bits to equal the searched title and the
                        ' high bit to be set. Any other entry clears pgci_sa and the scan goes
                        ' on, so a search that matches no entry loads no chain.
                        If search_vts_ttn = Nothing Or menu_id = search_vts_ttn Then
                            If search_vts_ttn = Nothing OrElse vts_ttn <> 0 Then Exit For
                        End If
                        pgci_sa = 0

                    End With
                Next
                If pgci_sa <> 0 And LIB_Load_PGCI(pgcn, pgci_sa) Then
                    LIB_PGCI_LoadTitle_PGC = True
                End If
            End If
        End If

    End Function
    'This routine reads bytes from the VIDEO_TS.IFO file.
    Public Function VMG_Read(ByRef buf As String, ByRef rlbn As Integer, ByRef offset As Integer, ByRef nbytes As Integer) As Integer
        VMG_Read = IFO_Read(m_VmgFile, buf, rlbn, offset, nbytes)
    End Function
    Public Function VMG_Read32(ByRef rlbn As Integer, ByRef offset As Integer) As Integer
        VMG_Read32 = IFO_Read32(m_VmgFile, rlbn, offset)
    End Function
    Public Function VMG_Read16(ByRef rlbn As Integer, ByRef offset As Integer) As Short
        VMG_Read16 = IFO_Read16(m_VmgFile, rlbn, offset)
    End Function
    Public Function VMG_Read8(ByRef rlbn As Integer, ByRef offset As Integer) As Short
        VMG_Read8 = IFO_Read8(m_VmgFile, rlbn, offset)
    End Function
    Public Function IFO_Read(ByRef pFile As Short, ByRef pBuffer As String, ByRef rlbn As Integer, ByRef dwByteOffset As Integer, ByRef cbNumBytes As Integer) As Boolean
        ' Positions for FileGet and Seek are 1-based, so a field at byte offset o in sector rlbn
        ' sits at rlbn * 2048 + o + 1. For example, sector 2, offset 8 gives position 4105. Every
        ' reader here uses this same formula.
        Dim actual_byte As Integer = rlbn * DVD_SECTOR_SIZE + dwByteOffset + 1
        Seek(pFile, actual_byte)
        If Seek(pFile) = actual_byte Then
            pBuffer = InputString(pFile, cbNumBytes)
            ' This returns True only when the seek landed on the right byte and the full count was
            ' read. A short read at end of file gives False.
            If Len(pBuffer) = cbNumBytes Then
                IFO_Read = True
            End If
        End If
    End Function
    'This reads an 8 bit byte from the VIDEO_TS.IFO file and assigns it to a 16 bit integer.
    Public Function IFO_Read8(ByRef pFile As Short, ByRef rlbn As Integer, ByRef dwByteOffset As Integer) As Short
        Dim buf As Byte, actual_byte As Integer = rlbn * DVD_SECTOR_SIZE + dwByteOffset + 1
        FileGet(pFile, buf, actual_byte)
        ' The byte is zero-extended, so the Short result is always 0 to 255.
        IFO_Read8 = buf
    End Function
    'This reads a word(short 16 bits) from the VIDEO_TS.IFO file and changes the byte order, then assignes it to a 16 bit integer.
    Public Function IFO_Read16(ByRef pFile As Short, ByRef rlbn As Integer, ByRef dwByteOffset As Integer) As Short
        Dim actual_byte As Integer = rlbn * DVD_SECTOR_SIZE + dwByteOffset + 1, buf As Short
        FileGet(pFile, buf, actual_byte)
        IFO_Read16 = MUNGE16(buf)
    End Function
    'This reads a double word(32 bits) from the VIDEO_TS.IFO file and changes the byte order, then assignes it to a 32 bit integer.
    Public Function IFO_Read32(ByRef pFile As Short, ByRef rlbn As Integer, ByRef dwByteOffset As Integer) As Integer
        Dim actual_byte As Integer = rlbn * DVD_SECTOR_SIZE + dwByteOffset + 1, buf As Integer
        FileGet(pFile, buf, actual_byte)
        IFO_Read32 = MUNGE32(buf)
    End Function
    Public Function VTS_Read(ByRef buf As String, ByRef rlbn As Integer, ByRef offset As Integer, ByRef nbytes As Integer) As Short
        VTS_Read = IFO_Read(m_VtsFile, buf, rlbn, offset, nbytes)
    End Function
    Public Function VTS_Read32(ByRef rlbn As Integer, ByRef offset As Integer) As Integer
        VTS_Read32 = IFO_Read32(m_VtsFile, rlbn, offset)
    End Function
    Public Function VTS_Read16(ByRef rlbn As Integer, ByRef offset As Integer) As Short
        VTS_Read16 = IFO_Read16(m_VtsFile, rlbn, offset)
    End Function
    Public Function VTS_Read8(ByRef rlbn As Integer, ByRef offset As Integer) As Byte
        VTS_Read8 = IFO_Read8(m_VtsFile, rlbn, offset)
    End Function
    'This is the custom munge routines.
    'The custom munge routines were found in the DVDUtil.bas file used by countless DVD Aps.

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '           Assumes x = &HAABB                                              '
    '           Returns &HAA                                                    '
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function HiByte(ByRef x As Short) As Byte
        ' Return most significant byte of word
        If (x < 0) Then
            ' A negative Short is shifted into 0 to 65535 first, so the integer division yields 0
            ' to 255. For example, -128 (&HFF80) gives 65408 \ 256 = 255.
            HiByte = ((x + OFFSET_2) \ 256)
        Else
            HiByte = x \ 256
        End If
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '           Assumes x = &HAABBCCDD                                          '
    '           Returns &HAABB                                                  '
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function HiWord(ByRef x As Integer) As Short
        ' Return most significant word of double word
        HiWord = CShort((x And &HFFFF0000) \ OFFSET_2)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '           Assumes x = &HAABB                                              '
    '           Returns &HBB                                                    '
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function LoByte(ByRef x As Short) As Byte
        ' Return least significant byte of word
        LoByte = (x And &HFF)
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '           Assumes x = &HAABBCCDD                                          '
    '           Returns &HCCDD                                                  '
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function LoWord(ByRef x As Integer) As Short

        ' Return least significant word of double word
        If (x And &HFFFF&) > MAXINT_2 Then
            ' Values above &H7FFF are folded into the negative range so that they fit a Short
            ' without overflow. For example, &HCCDD (52445) becomes -13091.
            LoWord = (x And &HFFFF&) - OFFSET_2
        Else
            LoWord = (x And &HFFFF&)
        End If
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '           Assumes x = &HAABBCCDD                                          '
    '           Returns &HDDCCBBAA                                              '
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function MUNGE32(ByRef x As Integer) As Integer
        ' An all-ones field comes back as 0, so callers that test an address for 0 treat it as
        ' absent. Because x is ByRef, the caller's variable is zeroed as well.
        If x = &HFFFFFFFF Then
            x = 0
        End If
        ' Swap bytes in double words
        MUNGE32 = CInt((HiByte(HiWord(x)) Or (LoByte(HiWord(x)) * 256) Or (HiByte(LoWord(x)) * 65536) Or (LoByte(LoWord(x)) * &H1000000)))
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '           Assumes x = &HAABB                                              '
    '           Returns &HBBAA                                                  '
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function MakeWord(ByRef hbyte As Byte, ByRef lbyte As Byte) As Short
        ' convert two bytes into a big endian word
        If lbyte > &H7F Then
            ' lbyte becomes the high byte. When its top bit is set, 65536 is subtracted so the
            ' value fits a Short. For example, &HAA and &HBB give 48042 - 65536, which is the
            ' Short &HBBAA.
            MakeWord = lbyte * 256 + hbyte - OFFSET_2
        Else
            MakeWord = lbyte * 256 + hbyte
        End If
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '           Assumes x = &HAABB                                              '
    '           Returns &HBBAA                                                  '
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function MUNGE16(ByRef x As Short) As Short
        ' Convert little endian word to big endian word
        Dim hbyte As Byte = HiByte(x), lbyte As Byte = LoByte(x)
        ' FileGet reads the disc's big-endian words in little-endian order, so every multi-byte
        ' field must pass through here or MUNGE32 before use.
        MUNGE16 = (MakeWord(hbyte, lbyte) And &HFFFFS)
    End Function

End Module
