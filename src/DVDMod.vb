' Works out an identity for a DVD or Blu-ray disc from the files on it and uses that identity to
' look the disc up, retrieve its metadata or save it through the gd3DVD web service client.
' GetVideoKeyPath first picks the folder holding the video or key files, and GetDVDType sorts the
' disc into DVD (0), Blu-ray (1) or unknown (99). GetGD3ID then hashes either the two IFO files or
' the Blu-ray key file. The Match functions send that ID to the service and, for DVDs without a
' match, send a larger fallback payload: either the DVDIDLong bytes or a table-of-contents byte
' array. BuildDVDTOCStructureByteArray writes that table through the Addbytes helpers, and
' ParseTOCBytearray reads it back through the Read helpers, so the two must keep the same field
' order and widths. The GD3ID property is state shared across calls: the CRC64 and NET match
' functions set it, and they stamp it onto every match they return.
Imports System.IO
Imports System.Math
Imports System.Security.Cryptography
Imports System.Text
Imports DVDIDMod.gd3DVD
Imports Microsoft.Win32

Partial Public Class DVDMod

#Region "Member Varables"
    ''' <summary>
    ''' Holds the GD3ID property. MatchDVDMeta_CRC64 and MatchDVDMetaNET overwrite it on each call,
    ''' so it always holds the ID from the most recent match. They set it to String.Empty when
    ''' building the ID fails.
    ''' </summary>
    Private _GD3ID As String
#End Region

#Region "Clipinf and Playlist File BluRay"
    ''' <summary>
    ''' Reads every .clpi file under BDMV\CLIPINF and every .mpls file under BDMV\PLAYLIST in full,
    ''' and returns them as one XML string together with the volume label. Both folders are found
    ''' from the drive root of path, not from path itself, so "E:\AACS" and "E:\" give the same
    ''' result.
    ''' </summary>
    Private Function GetBluRayFiles(ByVal path As String) As String
        ' get the clipinf files
        Dim strRoot As String = System.IO.Path.GetPathRoot(path)

        ' GetPathRoot keeps the trailing backslash: for "E:\AACS" the root is "E:\", and the
        ' folder becomes "E:\BDMV\CLIPINF". Directory.GetFiles throws if either folder is missing.
        Dim strClipinfFolder As String = strRoot & "BDMV\CLIPINF"
        Dim strPlaylistFolder As String = strRoot & "BDMV\PLAYLIST"

        Dim strClipinfFiles() As String = System.IO.Directory.GetFiles(strClipinfFolder, "*.clpi")
        Dim strPlaylistFiles() As String = System.IO.Directory.GetFiles(strPlaylistFolder, "*.mpls")


        ' Sorting makes the same disc always serialize its files in the same order, whatever order
        ' the file system lists them in.
        System.Array.Sort(strClipinfFiles)
        System.Array.Sort(strPlaylistFiles)

        Dim oBD As New dvdid.BDFiles
        ' The first character of path is taken as the drive letter, and Dir with
        ' FileAttribute.Volume returns that drive's volume label.
        oBD.DVDName = Dir(path.Substring(0, 1) & ":", FileAttribute.Volume)


        'CLIPINF files
        Dim cf As New dvdid.BDFiles.BDFileCollection

        For Each filename As String In strClipinfFiles
            Dim bdf As New dvdid.BDFiles.BDFile
            bdf.FileName = System.IO.Path.GetFileName(filename)
            Dim objFI As New FileInfo(filename)
            bdf.FileSize = CInt(objFI.Length)
            Dim fsIFO As New System.IO.FileStream(filename, FileMode.Open, FileAccess.Read)

            ' An upper bound of Length - 1 gives an array of exactly Length bytes. For a
            ' zero-length file this is ReDim (-1), which gives an empty array.
            ReDim bdf.File(objFI.Length - 1)
            fsIFO.Read(bdf.File, 0, objFI.Length)
            fsIFO.Close()
            fsIFO = Nothing
            cf.add(bdf)
        Next
        oBD.CLIPINFfiles = cf


        'PLAYLIST files
        Dim cp As New dvdid.BDFiles.BDFileCollection
        For Each filename As String In strPlaylistFiles
            Dim bdf As New dvdid.BDFiles.BDFile
            bdf.FileName = System.IO.Path.GetFileName(filename)
            Dim objFI As New FileInfo(filename)
            bdf.FileSize = CInt(objFI.Length)
            Dim fsIFO As New System.IO.FileStream(filename, FileMode.Open, FileAccess.Read)

            ReDim bdf.File(objFI.Length - 1)
            fsIFO.Read(bdf.File, 0, objFI.Length)
            fsIFO.Close()
            fsIFO = Nothing
            cp.add(bdf)
        Next

        oBD.PLAYLISTfiles = cp

        ' serialize the object
        Dim ms As New System.IO.MemoryStream()

        ' The serializer writes through an ASCII XmlTextWriter, so the XML declares us-ascii. The
        ' byte arrays in each file entry come out as base64 text, which is pure ASCII, so decoding
        ' with ASCIIEncoding below loses nothing.
        Dim ser As New System.Xml.Serialization.XmlSerializer(GetType(dvdid.BDFiles))
        Dim xtw As New System.Xml.XmlTextWriter(ms, System.Text.Encoding.ASCII)
        ser.Serialize(xtw, oBD)
        ' BaseStream is the same MemoryStream passed to the writer, so ToArray returns every byte
        ' the serializer has written to it.
        ms = xtw.BaseStream
        Dim bytes() As Byte = ms.ToArray()
        Dim ascii As New System.Text.ASCIIEncoding()

        Dim strXML As String = ascii.GetString(bytes)

        ' return the string
        Return strXML

    End Function
#End Region

#Region "IFO file"
    ''' <summary>
    ''' Does the same as GetBluRayFiles for the .ifo files in the video folder, returning XML that
    ''' holds the volume label and each IFO's name, size and full contents. MatchDVDMetaNET uploads
    ''' this string when the service asks for the IFOs.
    ''' </summary>
    Private Function GetIFOFiles(ByVal path As String) As String
        Dim strIFOs() As String
        Dim strPath As String = ""
        ' If no video or key folder is found, strPath is Nothing and Directory.GetFiles throws, so
        ' this function needs a disc type of 0 or 1 first.
        strPath = GetVideoKeyPath(path)
        strIFOs = System.IO.Directory.GetFiles(strPath, "*.ifo")

        System.Array.Sort(strIFOs)


        Dim oIFO As New dvdid.IFOFilesClass
        oIFO.DVDName = Dir(path.Substring(0, 1) & ":", FileAttribute.Volume)

        Dim c As New dvdid.IFOFilesClass.IFOFileCollection

        For Each filename As String In strIFOs
            Dim dvdf As New dvdid.IFOFilesClass.IFOFile
            dvdf.FileName = System.IO.Path.GetFileName(filename)
            Dim objFI As New FileInfo(filename)
            dvdf.FileSize = CInt(objFI.Length)
            Dim fsIFO As New System.IO.FileStream(filename, FileMode.Open, FileAccess.Read)

            ReDim dvdf.File(objFI.Length - 1)
            ' The Finally closes the stream even when the read throws, so a failing file does not
            ' stay open while the exception goes up.
            Try
                fsIFO.Read(dvdf.File, 0, objFI.Length)
            Finally
                fsIFO.Close()
            End Try
            fsIFO = Nothing
            c.add(dvdf)
        Next

        oIFO.IFOfiles = c

        ' serialize the object
        Dim ms As New System.IO.MemoryStream()

        Dim ser As New System.Xml.Serialization.XmlSerializer(GetType(dvdid.IFOFilesClass))
        Dim xtw As New System.Xml.XmlTextWriter(ms, System.Text.Encoding.ASCII)
        ser.Serialize(xtw, oIFO)
        ms = xtw.BaseStream
        Dim bytes() As Byte = ms.ToArray()
        Dim ascii As New System.Text.ASCIIEncoding()

        Dim strXML As String = ascii.GetString(bytes)

        ' return the string
        Return strXML
    End Function

#End Region

#Region "DVDIDLong Routines"
    ''' <summary>
    ''' Collects the raw inputs for both the short and the long DVD ID: the name, creation time and
    ''' size of every file in the video folder, the leading bytes of VIDEO_TS.IFO and VTS_01_0.IFO,
    ''' and the volume label. CreateGD3ID hashes the IFO bytes. BuildDVDidLongBytes and the
    ''' service's long match use all of it.
    ''' </summary>
    Private Function GetDVDIDLong(ByVal Path As String) As DVDIDLong
        ' Callers often pass a path that GetVideoKeyPath has already resolved. Resolving it again
        ' keeps it unchanged, because a folder that exists and ends with a key name is returned as
        ' it is (for example "D:\VIDEO_TS").
        Path = GetVideoKeyPath(Path)
        Dim DRV As String
        Dim dvdid As New DVDIDLong
        Dim fileCount As Integer

        ' Every file in the folder is listed, not only the IFOs, so the BUP and VOB files also
        ' count toward the long ID.
        Dim Files() As String = Directory.GetFiles(Path)
        System.Array.Sort(Files)

        ' The array is sized once from the file count. fileCount - 1 then fills slots 0 through
        ' Files.Length - 1 in sorted order.
        dvdid.DVDFiles = New DVDFile(Files.Length - 1) {}


        Dim fs As System.IO.FileStream
        fileCount = 0
        For Each sPath As String In Files
            fileCount += 1
            Dim dvdf As New DVDFile

            ' The creation time becomes part of the long ID through its Ticks. A copy of the disc
            ' whose files have different timestamps therefore gives different long-ID bytes.
            dvdf.FileDate = System.IO.File.GetCreationTime(sPath)
            dvdf.FileName = System.IO.Path.GetFileName(sPath)
            Dim objFI As New FileInfo(sPath)
            dvdf.FileSize = CInt(objFI.Length)
            dvdid.DVDFiles(fileCount - 1) = dvdf
        Next

        ' Both IFO files must exist here. Without them the FileStream constructor throws
        ' FileNotFoundException to the caller.
        fs = New System.IO.FileStream(Path & "\VIDEO_TS.IFO", FileMode.Open, FileAccess.Read)
        Dim objFIO As New FileInfo(Path & "\VIDEO_TS.IFO")

        ' &H10000 is 65536, so at most 64 KiB of each IFO is read. ReDim takes an upper bound, so
        ' the array holds Min(length, 65536) + 1 bytes. A 4096-byte IFO gives 4097 bytes, and the
        ' last one stays zero. That trailing zero is hashed into every ID built from this array.
        ReDim dvdid.VIDEO_TSIFO(Min(objFIO.length, &H10000))
        Try
            fs.Read(dvdid.VIDEO_TSIFO, 0, Min(objFIO.length, &H10000))
        Finally
            fs.Close()
        End Try

        ' The VTS_01_0.IFO contents go into the VTS010VOB field and follow the same 64 KiB cap and
        ' extra zero byte.
        fs = New System.IO.FileStream(Path & "\VTS_01_0.IFO", FileMode.Open, FileAccess.Read)
        objFIO = New FileInfo(Path & "\VTS_01_0.IFO")
        ReDim dvdid.VTS010VOB(Min(objFIO.length, &H10000))
        Try
            fs.Read(dvdid.VTS010VOB, 0, Min(objFIO.length, &H10000))
        Finally
            fs.Close()
        End Try


        ' The volume label is only read when the root has the form "X:"; any other root, such as a
        ' UNC share, gives an empty DVDName.
        DRV = System.IO.Path.GetPathRoot(Path)
        If DRV.Length > 1 Then
            If DRV.Substring(1, 1) = ":" Then
                dvdid.DVDName = Dir(Path.Substring(0, 1) & ":", FileAttribute.Volume)
            Else
                dvdid.DVDName = ""
            End If
        Else
            dvdid.DVDName = ""
        End If


        Return dvdid
    End Function
    ''' <summary>
    ''' Returns the short disc ID: a 40-character SHA-1 hex string for a DVD or a Blu-ray, or ""
    ''' when the path has no recognised disc or a DVD path does not go through a VIDEO_TS folder.
    ''' Errors from reading the files go up to the caller, and MatchDVDMeta turns them into its
    ''' no-disc message.
    ''' </summary>
    Public Function GetGD3ID(ByVal Path As String) As String

        Dim DVDType As Integer = GetDVDType(Path)


        ' GetDVDType returns 99 when no video or key folder is found or the folder holds neither
        ' file it checks for, and that case falls through to the "" at the end.
        If DVDType = 0 Or DVDType = 1 Then

            Dim dvdidL As DVDIDLong
            Path = GetVideoKeyPath(Path)

            If Not Path Is Nothing Then
                If DVDType = 0 Then
                    ' A DVD found through an ANY!\DUPLICATE or SLY!\DUPLICATE folder has no
                    ' "video_ts" in its path, so it gets no ID here and the function returns "".
                    If InStr(Path.ToLower, "video_ts", CompareMethod.Binary) > 0 Then

                        dvdidL = GetDVDIDLong(Path)
                        Return CreateGD3ID(dvdidL)
                    End If
                ElseIf DVDType = 1 Then
                    'Blu-ray
                    Return CreateGD3IDBluRay(Path)
                End If
            End If

        End If

        Return ""
    End Function
    ''' <summary>
    ''' Hashes Unit_Key_RO.inf in the AACS folder with SHA-1 and returns the digest as 40 uppercase
    ''' hex characters. The file is opened with FileShare.Read, so other readers of the key file can
    ''' keep it open at the same time.
    ''' </summary>
    Private Function CreateGD3IDBluRay(ByVal path As String) As String

        Dim fs As FileStream

        Dim sha1obj As New SHA1CryptoServiceProvider()


        Dim hash() As Byte


        If File.Exists(System.IO.Path.Combine(path, "Unit_Key_RO.inf")) Then
            fs = New FileStream(System.IO.Path.Combine(path, "Unit_Key_RO.inf"), FileMode.Open, FileAccess.Read, FileShare.Read)
        End If

        Try

            ' ComputeHash reads the stream from its current position to the end, so the whole key
            ' file is hashed.
            hash = sha1obj.ComputeHash(fs)
            fs.Close()
            fs = Nothing

        Catch ex As Exception
            fs.Close()
            fs = Nothing
            Throw
        End Try

        ' BitConverter.ToString gives pairs such as "0A-1F-…"; removing the dashes leaves two
        ' uppercase hex digits per byte, 40 for a 20-byte SHA-1.
        Return BitConverter.ToString(hash).Replace("-", "")

    End Function
    ''' <summary>
    ''' Builds the short DVD ID: a zero byte, then the VIDEO_TS.IFO bytes, then the VTS_01_0.IFO
    ''' bytes, hashed with SHA-1 into 40 hex characters. SaveDVD and GetGD3ID both use this, so the
    ''' saved ID and the looked-up ID match only while this byte order stays the same.
    ''' </summary>
    Private Function CreateGD3ID(ByVal dvdidL As DVDIDLong) As String
        'append the VIDEO_TS.IFO and then the VTS_01_0.IFO data and hash the result

        Dim hashInput() As Byte = {0}
        Dim hash() As Byte

        ' offset is 1 here, so the {0} seed stays as the first hashed byte instead of being
        ' overwritten as in the Addbytes helpers. Removing it changes every ID already held by the
        ' service.
        Dim offset As Integer = hashInput.Length

        ' For a 3-byte VIDEO_TSIFO, hashInput grows from 1 to 4 bytes and the copy fills indexes 1
        ' through 3.
        ReDim Preserve hashInput(hashInput.Length + dvdidL.VIDEO_TSIFO.Length - 1)


        Dim index As Integer = 0

        For index = 0 To dvdidL.VIDEO_TSIFO.Length - 1
            hashInput(offset + index) = dvdidL.VIDEO_TSIFO(index)

        Next

        ' The new length is where the second block starts: in the same example offset becomes 4,
        ' and the VTS bytes are copied from index 4 on.
        offset = hashInput.Length

        index = 0

        ReDim Preserve hashInput(hashInput.Length + dvdidL.VTS010VOB.Length - 1)

        For index = 0 To dvdidL.VTS010VOB.Length - 1
            hashInput(offset + index) = dvdidL.VTS010VOB(index)

        Next

        ' Any exception from ComputeHash is swallowed, and hash stays unassigned before the hex
        ' conversion below.
        Dim sha1obj As New SHA1CryptoServiceProvider()

        Try
            hash = sha1obj.ComputeHash(hashInput)
            hashInput = Nothing
        Catch ex As Exception
            hashInput = Nothing
        End Try


        Dim DVDID As String = BitConverter.ToString(hash).Replace("-", "")

        Return DVDID

    End Function
    ''' <summary>
    ''' Builds an MD5 ID from one record per file: 8 bytes of creation ticks, 4 bytes of size and a
    ''' zero byte, followed by the two IFO byte blocks. The result is 32 hex characters. Because the
    ''' file data come first, this ID depends on file timestamps, which CreateGD3ID does not.
    ''' </summary>
    Private Function CreateGD3ID_Old(ByVal dvdidL As DVDIDLong) As String

        'get the filename, file creation time, filesize

        'loop on the dvdid.dvdFiles array
        'each loop add the filetime(8), filesize(4) and then a zero byte
        'then add the IFO data after looping

        Dim hashInput() As Byte = {0}
        'get the file data for each file in the directory
        For Each f As DVDFile In dvdidL.DVDFiles

            ' AddbytesUInt64 writes over the {0} seed, so the first file's ticks start at index 0
            ' and the first record is 8 + 4 + 1 = 13 bytes long.
            hashInput = AddbytesUInt64(hashInput, Convert.ToUInt64(f.FileDate.Ticks))
            hashInput = AddbytesUInt32(hashInput, Convert.ToUInt32(f.FileSize))
            hashInput = AddByte(hashInput, 0)

        Next

        Dim offset As Integer = hashInput.Length
        Dim index As Integer = 0
        ReDim Preserve hashInput(hashInput.Length + dvdidL.VIDEO_TSIFO.Length - 1)

        For index = 0 To dvdidL.VIDEO_TSIFO.Length - 1
            hashInput(offset + index) = dvdidL.VIDEO_TSIFO(index)

        Next
        offset = hashInput.Length
        index = 0
        ReDim Preserve hashInput(hashInput.Length + dvdidL.VTS010VOB.Length - 1)

        For index = 0 To dvdidL.VTS010VOB.Length - 1
            hashInput(offset + index) = dvdidL.VTS010VOB(index)

        Next

        ' MD5 gives a 16-byte digest, which is 32 hex characters once the dashes are removed.
        Dim md5obj As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim hash() As Byte
        hash = md5obj.ComputeHash(hashInput)
        Dim DVDID As String = BitConverter.ToString(hash)
        DVDID = DVDID.Replace("-", "")

        Return DVDID

    End Function
#End Region

#Region "GD3 Match/Retrieve/Save/Search Routines"
    ''' <summary>
    ''' Credentials passed into each public lookup. Every call copies the three fields into a new
    ''' AuthHeader on a new GD3DVD client, so nothing is cached between calls.
    ''' </summary>
    Public Class Authentication
        Private _username As String
        Private _password As String
        Private _productcode As String

        Public Property Username() As String
            Get
                Return _username
            End Get
            Set(ByVal value As String)
                _username = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return _password
            End Get
            Set(ByVal value As String)
                _password = value
            End Set
        End Property

        Public Property ProductCode() As String
            Get
                Return _productcode
            End Get
            Set(ByVal value As String)
                _productcode = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Looks the disc up by its GD3 ID. With no match, a DVD is retried with the full DVDIDLong
    ''' bytes. Returns Nothing when the service fails for a reason other than the three known
    ''' messages.
    ''' </summary>
    Public Function MatchDVDMeta(ByVal auth As Authentication, ByVal Path As String) As DVDIDMod.gd3DVD.DVDMatching

        ' Each call builds its own service client and attaches the header before any request,
        ' because the service checks the header on every call.
        Dim GD3 As New gd3DVD.GD3DVD
        Dim gd3auth As New AuthHeader
        gd3auth.Username = auth.Username
        gd3auth.Password = auth.Password
        gd3auth.ProductCode = auth.ProductCode
        GD3.AuthHeaderValue = gd3auth


        Dim strDVDGD3ID As String


        ' Any failure while reading the disc files is turned into this one message, so the caller
        ' cannot tell a missing drive from a missing IFO.
        Try
            strDVDGD3ID = GetGD3ID(Path)
        Catch ex As Exception
            Throw New Exception("There is not a DVD in the drive.")
        End Try

        ' query the GD3 DB for a match on the GD3 ID
        ' there may be more than one match

        Dim MatchedDVD As DVDIDMod.gd3DVD.DVDMatching

        Try
            MatchedDVD = GD3.MatchDVDID_GD3ID(strDVDGD3ID)
        Catch ex As Exception
            ' Only the three service messages the callers handle are rethrown, with just that
            ' text. InStr returns 0 when the text is not found.
            If InStr(ex.Message, "Invalid username or password") <> 0 Then
                Throw New Exception("Invalid username or password")
            ElseIf InStr(ex.Message, "Exceeded permitted number of album lookups") <> 0 Then
                Throw New Exception("Exceeded permitted number of album lookups")
            ElseIf InStr(ex.Message, "Unauthorized access") <> 0 Then
                Throw New Exception("Unauthorized access")
            End If
            ' Jumping to AbortSub leaves the function without a Return, so it returns Nothing.
            GoTo AbortSub
        End Try

        Dim bDVDIDLong() As Byte
        ' Only a DVD has a long ID to fall back on; a Blu-ray's miss is returned as it is.
        If (MatchedDVD.DVDMatches Is Nothing OrElse MatchedDVD.DVDMatches.Length = 0) And GetDVDType(Path) = 0 Then
            ' failed to find a match, so

            ' generate the entire DVDid as a large byte array to pass to gd3

            Dim dvdid As DVDIDLong
            ' The fallback needs both IFO files. A missing file throws here, outside any Try, and
            ' the exception goes to the caller.
            dvdid = GetDVDIDLong(Path)

            Try
                ' If building the bytes throws, bDVDIDLong stays Nothing and is still sent to the
                ' long match below.
                bDVDIDLong = BuildDVDidLongBytes(dvdid)
            Catch
                ' There is a problem with matching short DVDID only
            End Try

            Try
                ' strDVDGD3ID goes with the long bytes, so the service can link the long data to
                ' the short ID.
                MatchedDVD = GD3.MatchDVDID_DVDIDLong(bDVDIDLong, strDVDGD3ID)
            Catch ex As Exception
                Return Nothing
            End Try
        End If


        Return MatchedDVD


AbortSub:
    End Function

    ''' <summary>
    ''' Holds the most recent ID computed by MatchDVDMeta_CRC64 or MatchDVDMetaNET. Callers can read
    ''' it after a match, and setting it by hand has no effect on the next match because those
    ''' functions compute it again.
    ''' </summary>
    Public Property GD3ID() As String
        Get
            Return _GD3ID
        End Get
        Set(ByVal value As String)
            _GD3ID = value
        End Set
    End Property

    ''' <summary>
    ''' Asks the service for the DxID stored for a GD3 ID. Any exception is swallowed, and the
    ''' function then ends without a Return and gives Nothing.
    ''' </summary>
    Public Function RetrieveDxIDByGD3ID(ByVal auth As Authentication, ByVal gd3IDin As String) As String
        Dim GD3 As New gd3DVD.GD3DVD
        Dim gd3auth As New AuthHeader
        gd3auth.Username = auth.Username
        gd3auth.Password = auth.Password
        gd3auth.ProductCode = auth.ProductCode
        GD3.AuthHeaderValue = gd3auth

        Try
            Return GD3.RetrieveDxID_GD3ID(gd3IDin)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Classifies the folder found by GetVideoKeyPath: 0 when it holds VIDEO_TS.IFO, 1 when it
    ''' holds Unit_Key_RO.inf, otherwise 99. The callers compare with 0 and 1 directly.
    ''' </summary>
    Private Function GetDVDType(ByVal path As String) As Integer

        'WE should get VideoKeyPath so we can access the path to the IFO and not where a file is recording a key (BD.inf for BluRay or DUPLICATE\ file for embedded key DVD) 

        Dim strFolder As String = GetVideoKeyPath(path)

        If Not strFolder Is Nothing Then
            ' VIDEO_TS.IFO is checked first, so a folder holding both files counts as a DVD.
            If System.IO.File.Exists(System.IO.Path.Combine(strFolder, "VIDEO_TS.IFO")) Then
                'this is a DVD with IFOs
                Return 0
            ElseIf System.IO.File.Exists(System.IO.Path.Combine(strFolder, "Unit_Key_RO.inf")) Then
                'this is Blu-ray
                Return 1
            Else
                Return 99
            End If
        Else

            Return 99

        End If
    End Function
    ''' <summary>
    ''' Returns True only when the tray process named below is running and its per-user State
    ''' setting is nonzero or cannot be read. With no such process it returns False. Each time the
    ''' process is found, this call also registers the current executable under the helper-process
    ''' key in the local machine registry.
    ''' </summary>
    Private Function CheckAnyDVDRunning() As Boolean
        Dim plist As Process() = System.Diagnostics.Process.GetProcesses()

        ' by default set the value False which means NO AnyDVD running so reading IFOs is ok
        Dim AllowUse As Boolean = False

        Dim aProcess As Diagnostics.Process
        ' The first process with a matching name decides the result through the Return inside the
        ' loop, so later processes are never looked at.
        For Each aProcess In plist
            ' match the AnyDVD tray app (this only runs IF anyDVD is installed!)
            If aProcess.ProcessName = "AnyDVDtray" Then
                Dim myProcessName As String = System.Diagnostics.Process.GetCurrentProcess.ProcessName
                'register this process with AnyDVD
                Dim regkeyTrueCopy As RegistryKey
                ' Opening with writable = True on HKEY_LOCAL_MACHINE needs write rights to that
                ' key; OpenSubKey returns Nothing when the key does not exist.
                regkeyTrueCopy = Registry.LocalMachine.OpenSubKey("SOFTWARE\SlySoft\AnyDVD\ADvdDiscHlpProcesses\", True)
                ' Without the helper-process key there is nothing to register in.
                If Not regkeyTrueCopy Is Nothing Then
                    ' A missing value makes GetValue return Nothing, which converts to 0 here, so
                    ' an executable not yet listed gets registered.
                    Dim intreg As Integer = regkeyTrueCopy.GetValue(myProcessName & ".exe")
                    If intreg = 0 Then
                        ' Both a subkey and a value with the executable's name are written. The
                        ' value 1 makes the next call take the Else branch and only close the key.
                        regkeyTrueCopy.CreateSubKey(myProcessName & ".exe")
                        regkeyTrueCopy.SetValue(myProcessName & ".exe", 1)
                        regkeyTrueCopy.Close()
                    Else
                        regkeyTrueCopy.Close()
                    End If
                End If


                ' AnyDVD is running so now check the state value in its settings
                '  HKEY_CURRENT_USER\Software\SlySoft\AnyDVD\Settings

                Dim regkeyCopyPermit As RegistryKey
                regkeyCopyPermit = Registry.CurrentUser.OpenSubKey("Software\SlySoft\AnyDVD\Settings", False)
                If Not regkeyCopyPermit Is Nothing Then
                    Dim intstate As Integer = 1 ' default is on
                    Try

                        ' GetValue's second argument is what it returns when State is missing, so
                        ' a missing value counts as on, just like an unreadable one.
                        intstate = regkeyCopyPermit.GetValue("State", 1)

                    Catch ex As Exception

                    End Try
                    regkeyCopyPermit.Close()

                    If intstate = 0 Then
                        ' state is off
                        AllowUse = False
                    Else
                        ' assume value = 1 (on)
                        AllowUse = True
                    End If

                Else
                    AllowUse = True
                End If

                ' A running tray process with no Settings key also counts as on, through the Else
                ' above.
                Return AllowUse


            End If


        Next

        ' no anydvd running
        Return AllowUse

    End Function

    ' Match the DVD passed in Path 
    Public Function MatchDVDMeta_VTOC(ByVal auth As Authentication, ByVal Path As String, ByVal VTOC As String) As DVDIDMod.gd3DVD.DVDMatching

        ' Looks a DVD up by a VTOC string the caller supplies, for example one from GetVTOC. For a
        ' Blu-ray, an unknown disc or an empty VTOC, it returns a new, empty DVDMatching without
        ' calling the service.
        Dim GD3 As New gd3DVD.GD3DVD
        Dim gd3auth As New AuthHeader
        gd3auth.Username = auth.Username
        gd3auth.Password = auth.Password
        gd3auth.ProductCode = auth.ProductCode
        GD3.AuthHeaderValue = gd3auth

        Dim dviReturn As New DVDIDMod.gd3DVD.DVDMatching

        ' query the GD3 DB for a match on a given VTOC

        Try
            ' And does not short-circuit, so GetDVDType reads the disc even when VTOC is "".
            If GetDVDType(Path) = 0 And VTOC <> "" Then
                dviReturn = GD3.MatchDVDID_vToc(VTOC)
            End If

        Catch ex As Exception
            If InStr(ex.Message, "Invalid username or password") <> 0 Then
                Throw New Exception("Invalid username or password")
            ElseIf InStr(ex.Message, "Exceeded permitted number of album lookups") <> 0 Then
                Throw New Exception("Exceeded permitted number of album lookups")
            ElseIf InStr(ex.Message, "Unauthorized access") <> 0 Then
                Throw New Exception("Unauthorized access")
            End If

            ' Other service errors leave through AbortSub, and the function returns Nothing
            ' instead of the empty DVDMatching.
            GoTo AbortSub
        End Try

        Return dviReturn


AbortSub:
    End Function


    ' Match the DVD passed in Path 
    Public Function MatchDVDMeta_CRC64(ByVal auth As Authentication, ByVal Path As String, ByVal CRC64 As String) As DVDIDMod.gd3DVD.DVDMatching

        ' Picks one of three lookups. For a DVD with a CRC64 it sends the CRC64, the TOC bytes and
        ' the volume label. For a DVD without one it sends the GD3 ID, falling back to the long ID
        ' plus TOC when nothing matches. For a Blu-ray it sends the GD3 ID to the Blu-ray lookup.
        Dim GD3 As New gd3DVD.GD3DVD
        Dim gd3auth As New AuthHeader
        gd3auth.Username = auth.Username
        gd3auth.Password = auth.Password
        gd3auth.ProductCode = auth.ProductCode
        GD3.AuthHeaderValue = gd3auth

        Try
            ' Computes and stores the shared GD3ID. On failure the property is cleared first, so a
            ' stale ID from an earlier disc cannot be stamped onto later results.
            GD3ID = GetGD3ID(Path)
        Catch ex As Exception
            GD3ID = String.Empty
            Throw New Exception(ex.Message)
        End Try

        ' Concatenating "" turns a Nothing argument into "", so the <> "" and = "" tests below
        ' treat Nothing and empty alike.
        CRC64 = CRC64 & ""


        ' BluRay - only use the GD3 ID

        Dim dviReturn As New DVDIDMod.gd3DVD.DVDMatching

        Try
            If GetDVDType(Path) = 0 And CRC64 <> "" Then

                ' BuildDVDTOCStructureByteArray returns Nothing when it cannot open the IFOs, and
                ' that Nothing is passed on to the service unchanged.
                Dim bTOC() As Byte = BuildDVDTOCStructureByteArray(Path)
                Dim VolumeID As String = ""

                ' The volume label is only read for drive-letter paths such as "D:\VIDEO_TS". Any
                ' other path sends an empty VolumeID.
                If Path.Length > 1 Then
                    If Path.Substring(1, 1) = ":" Then
                        VolumeID = Dir(Path.Substring(0, 1) & ":", FileAttribute.Volume)
                    End If
                End If


                'Match with CRC64, TOC and volume label
                dviReturn = GD3.MatchDVDID_CRC64(CRC64, bTOC, VolumeID)


            ElseIf GetDVDType(Path) = 0 And CRC64 = "" Then

                'Match with DVDID only
                dviReturn = GD3.MatchDVDID_GD3ID(GD3ID)


            ElseIf GetDVDType(Path) = 1 Then
                'Blu-ray

                'Match with GD3 ID only
                dviReturn = GD3.MatchDVDID_GD3ID_Bluray(GD3ID)
            End If

        Catch ex As Exception
            If InStr(ex.Message, "Invalid username or password") <> 0 Then
                Throw New Exception("Invalid username or password")
            ElseIf InStr(ex.Message, "Exceeded permitted number of album lookups") <> 0 Then
                Throw New Exception("Exceeded permitted number of album lookups")
            ElseIf InStr(ex.Message, "Unauthorized access") <> 0 Then
                Throw New Exception("Unauthorized access")
            End If

            GoTo AbortSub
        End Try


        ' The fallback runs only on the DVD branch without a CRC64. A CRC64 lookup that finds
        ' nothing is returned empty.
        If (dviReturn.DVDMatches Is Nothing OrElse dviReturn.DVDMatches.Length = 0) And GetDVDType(Path) = 0 And CRC64 = "" Then
            ' failed to find a match, so

            ' Get the DVDID long structure 
            Dim dvdid As DVDIDLong = GetDVDIDLong(Path)

            ' build the TOC for all titles on disk
            Dim bTOC() As Byte = BuildDVDTOCStructureByteArray(Path)

            ' The .NET variant of the long match takes the DVDIDLong object itself instead of
            ' BuildDVDidLongBytes output, together with the TOC of all titles.
            dviReturn = GD3.MatchDVDID_DVDIDLongNET(dvdid, GD3ID, bTOC)

            bTOC = Nothing
        End If


        ' Every returned match carries the disc's GD3 ID, so the caller can save or retrieve
        ' against it without computing it again.
        If GD3ID <> "" AndAlso Not dviReturn Is Nothing AndAlso Not dviReturn.DVDMatches Is Nothing Then
            For Each disk As DVDIDMod.gd3DVD.DVDMatch In dviReturn.DVDMatches
                disk.GD3ID = GD3ID
            Next
        End If

        Return dviReturn


AbortSub:
    End Function

    ' Match the DVD passed in Path 
    Public Function MatchDVDMetaNET(ByVal auth As Authentication, ByVal Path As String) As DVDIDMod.gd3DVD.DVDMatching

        ' The general lookup. If the tray process reports on and the disc is a DVD, it searches by
        ' volume label. Otherwise it matches on the GD3 ID, uploads the IFOs when the service asks
        ' for them, and for a DVD without a match falls back to the long ID plus TOC.
        ' CheckAnyDVDRunning can run twice in one call, and each time it may write the registry.
        Dim GD3 As New gd3DVD.GD3DVD
        Dim gd3auth As New AuthHeader
        gd3auth.Username = auth.Username
        gd3auth.Password = auth.Password
        gd3auth.ProductCode = auth.ProductCode
        GD3.AuthHeaderValue = gd3auth

        Dim dviReturn As New DVDIDMod.gd3DVD.DVDMatching


        ' if AnyDVD is running on a DVD then use the volume "label" and search GD3
        ' else try to get a GD3 ID from the IFOs (DVD) or the key file (Blu-ray)


        If CheckAnyDVDRunning() And GetDVDType(Path) = 0 Then
            ' When the path is not a drive letter, no search runs and the new, empty DVDMatching
            ' is returned, with its DVDMatches possibly Nothing.
            Try
                ' Make GD3 search based on the VOLUME Label

                If Path.Length > 1 Then
                    If Path.Substring(1, 1) = ":" Then
                        Dim sTitle As String
                        sTitle = Dir(Path.Substring(0, 1) & ":", FileAttribute.Volume)
                        ' The volume label is used as the title, and region 1 is passed to
                        ' SearchByTitle, which also trims the text and drops a leading "THE " or
                        ' "A ".
                        dviReturn = SearchByTitle(auth, sTitle, 1)
                    End If
                End If

            Catch ex As Exception


                If InStr(ex.Message, "Invalid username or password") <> 0 Then
                    Throw New Exception("Invalid username or password")
                ElseIf InStr(ex.Message, "Exceeded permitted number of album lookups") <> 0 Then
                    Throw New Exception("Exceeded permitted number of album lookups")
                ElseIf InStr(ex.Message, "Unauthorized access") <> 0 Then
                    Throw New Exception("Unauthorized access")
                End If
                GoTo AbortDoc

            End Try

            Return dviReturn


        Else


            ' Try GD3 ID search
            ' Once the GD3 search fails then use enhanced data
            Try
                ' Stores the ID in the shared GD3ID property. A failure clears it and rethrows
                ' with only the message.
                GD3ID = GetGD3ID(Path)

            Catch ex As Exception
                GD3ID = String.Empty
                Throw New Exception(ex.Message)
            End Try

            Try
                If GetDVDType(Path) = 0 Then

                    ' The upload check below runs whether or not this match found anything.
                    dviReturn = GD3.MatchDVDID_GD3ID(GD3ID)

                    ' try push IFO's if the service asks for them
                    ' and AnyDVD is not running
                    Try
                        If Path.Length > 1 Then
                            If Path.Substring(1, 1) = ":" Then
                                ' The IFOs are only offered when the tray process is off.
                                ' CheckIFOFiles returning 1 means the service wants them for this
                                ' GD3ID; any other value skips the upload.
                                If CheckAnyDVDRunning() = False Then
                                    Dim nCheck As Integer = GD3.CheckIFOFiles(GD3ID)
                                    If nCheck = 1 Then
                                        ' GetIFOFiles reads every IFO in full, and any failure
                                        ' there or in the upload is swallowed by the empty Catch,
                                        ' so matching carries on.
                                        Dim strIFO As String = GetIFOFiles(Path)
                                        GD3.UpdateIFOFiles(strIFO, GD3ID)

                                        strIFO = Nothing
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                ElseIf GetDVDType(Path) = 1 Then
                    Dim VolumeID As String = ""

                    Try
                        If Path.Length > 1 Then
                            If Path.Substring(1, 1) = ":" Then
                                VolumeID = Dir(Path.Substring(0, 1) & ":", FileAttribute.Volume)
                            End If
                        End If
                    Catch
                    End Try

                    'Blu-ray
                    dviReturn = GD3.MatchDVDID_GD3ID_Bluray(GD3ID)

                    ' The volume label is only reported when there are no matches and both values
                    ' are known, which links the label to the key-file ID on the service.
                    Try
                        'report the volume label when there is no match
                        If VolumeID <> "" And GD3ID <> "" And dviReturn.DVDMatches.Length = 0 Then
                            GD3.CheckBDVolume(GD3ID, VolumeID)
                        End If
                    Catch

                    End Try

                End If
            Catch ex As Exception

                If InStr(ex.Message, "Invalid username or password") <> 0 Then
                    Throw New Exception("Invalid username or password")
                ElseIf InStr(ex.Message, "Exceeded permitted number of album lookups") <> 0 Then
                    Throw New Exception("Exceeded permitted number of album lookups")
                ElseIf InStr(ex.Message, "Unauthorized access") <> 0 Then
                    Throw New Exception("Unauthorized access")
                End If
                GoTo AbortDoc
            End Try

            ' Replacing Nothing with an empty array lets the Length test below run without a null
            ' check.
            If dviReturn.DVDMatches Is Nothing Then
                Try
                    dviReturn.DVDMatches = New DVDIDMod.gd3DVD.DVDMatch() {}
                Catch ex As Exception
                    ' do nothing
                End Try
            End If

            ' Only DVDs have the long and TOC fallback. A Blu-ray miss is returned with its empty
            ' array.
            If dviReturn.DVDMatches.Length = 0 And GetDVDType(Path) = 0 Then
                ' failed to find a match on GD3ID search for DVDID so...

                Dim dvdid As DVDIDLong

                ' Failures here are caught and the fallback is skipped, unlike MatchDVDMeta_CRC64,
                ' which lets them go up to the caller.
                Try
                    dvdid = GetDVDIDLong(Path)
                Catch
                    dvdid = Nothing
                End Try

                ' build the TOC for all titles on disk
                Dim bTOC() As Byte
                Try
                    bTOC = BuildDVDTOCStructureByteArray(Path)
                Catch
                    bTOC = Nothing
                End Try

                ' Both the long ID and the TOC are needed, and BuildDVDTOCStructureByteArray
                ' returns Nothing when it cannot open the IFOs.
                If Not bTOC Is Nothing And Not dvdid Is Nothing Then
                    dviReturn = GD3.MatchDVDID_DVDIDLongNET(dvdid, GD3ID, bTOC)
                    bTOC = Nothing
                End If

            End If

        End If

        ' Stamps the shared GD3ID onto each match, as MatchDVDMeta_CRC64 does.
        If GD3ID <> "" And Not dviReturn Is Nothing Then
            If Not dviReturn.DVDMatches Is Nothing Then
                For Each disk As DVDIDMod.gd3DVD.DVDMatch In dviReturn.DVDMatches
                    disk.GD3ID = GD3ID
                Next
            End If
        End If

        Return dviReturn

AbortDoc:

    End Function


    ''' <summary>
    ''' Reads the disc structure by writing it to the TOC byte layout, parsing those bytes back into
    ''' a clsDVD and copying that into a DVDInfo. The result therefore holds only the fields that
    ''' the byte layout carries.
    ''' </summary>
    Public Function RetrieveDVDInfo(ByVal path As String) As DVDInfo
        ' read the TOC structure
        Dim TOCbytes As Byte() = BuildDVDTOCStructureByteArray(path)
        ' Parse the TOC to the Object
        Return BuildDVDInfo(ParseTOCBytearray(TOCbytes))
    End Function


#Region "Retrieve DVD meta by DVD code or by UPC"
    ''' <summary>
    ''' Fetches metadata by the service's DVD code. Any failure is rethrown as a plain Exception
    ''' that keeps only the message, which drops the original type and stack; the next three lookups
    ''' do the same.
    ''' </summary>
    Public Function RetrieveDVDMetaByDVDCode(ByVal auth As Authentication, ByVal DVDCode As Integer) As DVDIDMod.gd3DVD.DVDMeta

        Dim GD3 As New gd3DVD.GD3DVD
        Dim gd3auth As New AuthHeader
        gd3auth.Username = auth.Username
        gd3auth.Password = auth.Password
        gd3auth.ProductCode = auth.ProductCode
        GD3.AuthHeaderValue = gd3auth
        Try
            Return GD3.RetrieveDVDMetaByDVDCode(DVDCode)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function
    Public Function RetrieveDVDMetaByDVDID(ByVal auth As Authentication, ByVal DVDCode As Integer, ByVal DiscID As Integer) As DVDIDMod.gd3DVD.DVDMeta

        Dim GD3 As New gd3DVD.GD3DVD
        Dim gd3auth As New AuthHeader
        gd3auth.Username = auth.Username
        gd3auth.Password = auth.Password
        gd3auth.ProductCode = auth.ProductCode
        GD3.AuthHeaderValue = gd3auth
        Try
            Return GD3.RetrieveDVDMetaByDiscID(DVDCode, DiscID)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    Public Function RetrieveDVDMetaByCRC64(ByVal auth As Authentication, ByVal CRC64ID As String) As DVDIDMod.gd3DVD.DVDMeta

        Dim GD3 As New gd3DVD.GD3DVD
        Dim gd3auth As New AuthHeader
        gd3auth.Username = auth.Username
        gd3auth.Password = auth.Password
        gd3auth.ProductCode = auth.ProductCode
        GD3.AuthHeaderValue = gd3auth
        Try
            Return GD3.RetrieveDVDMetaByCRC64ID(CRC64ID)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Maps a UPC barcode string to the service's DVD code, which RetrieveDVDMetaByDVDCode can then
    ''' take.
    ''' </summary>
    Public Function RetrieveDVDCodeByUPC(ByVal auth As Authentication, ByVal UPC As String) As Integer
        Dim GD3 As New gd3DVD.GD3DVD
        Dim gd3auth As New AuthHeader
        gd3auth.Username = auth.Username
        gd3auth.Password = auth.Password
        gd3auth.ProductCode = auth.ProductCode
        GD3.AuthHeaderValue = gd3auth
        Try
            Return GD3.RetrieveDVDCodebyUPC(UPC)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Sends a DVD's metadata to the service together with its long ID, TOC bytes and short ID, and
    ''' returns True when the insert does not throw. Because it calls GetDVDIDLong and CreateGD3ID
    ''' directly, it needs both IFO files and does not go through GetGD3ID's VIDEO_TS path check.
    ''' </summary>
    Public Function SaveDVD(ByVal auth As Authentication, ByVal Path As String, ByVal DVD As DVDIDMod.gd3DVD.DVDMeta) As Boolean
        Dim GD3 As New gd3DVD.GD3DVD
        Dim gd3auth As New AuthHeader
        gd3auth.Username = auth.Username
        gd3auth.Password = auth.Password
        gd3auth.ProductCode = auth.ProductCode
        GD3.AuthHeaderValue = gd3auth

        Dim DVDidL As DVDIDLong
        Dim GD3ID As String
        Dim TOC() As Byte

        DVDidL = GetDVDIDLong(Path)
        TOC = BuildDVDTOCStructureByteArray(Path)
        ' The ID is built by the same CreateGD3ID that GetGD3ID uses, so a saved disc can later be
        ' found by MatchDVDID_GD3ID.
        GD3ID = CreateGD3ID(DVDidL)

        ' Appending "" turns a Nothing country into "", so a missing country is also set to the
        ' default below.
        DVD.Country = DVD.Country & ""
        If DVD.Country = "" Then
            DVD.Country = "United States"
        End If


        Try
            GD3.InsertDVD(DVD, DVDidL, GD3ID, TOC)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

        Return True
    End Function


#Region "GD3 Title Search Routine"
    ''' <summary>
    ''' Normalises the title before a title search: trims it, upper-cases it, then drops one leading
    ''' "THE " and then one leading "A ". For example, " the a team " becomes "THE A TEAM", then "A
    ''' TEAM", then "TEAM".
    ''' </summary>
    Public Function SearchByTitle(ByVal auth As Authentication, ByVal DVDTitle As String, ByVal RegionCode As Integer) As DVDIDMod.gd3DVD.DVDMatching
        Dim GD3 As New gd3DVD.GD3DVD
        Dim gd3auth As New AuthHeader
        gd3auth.Username = auth.Username
        gd3auth.Password = auth.Password
        gd3auth.ProductCode = auth.ProductCode
        GD3.AuthHeaderValue = gd3auth

        DVDTitle = DVDTitle.Trim()
        DVDTitle = DVDTitle.ToUpper
        ' InStr returns 1 only when the text starts the string. Both checks can apply to the same
        ' title, and they run in this order, so "A THE X" loses only its "A ".
        If InStr(DVDTitle, "THE ") = 1 Then
            DVDTitle = DVDTitle.Substring(4)
        End If
        If InStr(DVDTitle, "A ") = 1 Then
            DVDTitle = DVDTitle.Substring(2)
        End If


        Try
            Return GD3.TitleSearch(DVDTitle, RegionCode)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function


#End Region

#End Region


#Region "VTOC"
    ''' <summary>
    ''' Returns the VTOC string that modDVDInfo.LoadIFOData builds from VIDEO_TS.IFO, or "" for a
    ''' non-DVD or when loading fails. The path parameter is an Object and is converted to a String
    ''' when passed on.
    ''' </summary>
    Public Function GetVTOC(ByVal path As Object) As String
        Dim strPath As String = GetVideoKeyPath(path)


        If GetDVDType(path) = 0 Then

            Dim strOutput As String = ""

            Try


                ' Any exception from the loader is swallowed, and strOutput keeps its "" value.
                strOutput = modDVDInfo.LoadIFOData(System.IO.Path.Combine(strPath, "VIDEO_TS.IFO"))
            Catch

            End Try


            Return strOutput
        End If

        Return ""

    End Function

#End Region

#Region "New DVD TOC Structure byte array functions"

    ''' <summary>
    ''' Serializes the disc's table of contents, as read by clsDVD from the IFOs, into a flat
    ''' little-endian byte array that ParseTOCBytearray can read back. Returns Nothing when the IFOs
    ''' cannot be opened. If reading fails part way, it returns the bytes written so far.
    ''' </summary>
    Public Function BuildDVDTOCStructureByteArray(ByVal Path As String) As Byte()

        Path = GetVideoKeyPath(Path)


        Dim dvd As New clsDVD

        Try
            dvd.OpenFile(Path)
        Catch ex As Exception
            'We were unable to open the IFO file
            Return Nothing

        End Try

        ' The {0} seed is written over by the first Addbytes call, so "DVDTOCINFO" starts at index
        ' 0 and the first header value at index 10.
        Dim TOCStructure As Byte() = {0}
        Dim st As String
        Dim ii As Integer
        Dim jj As Integer
        Dim kk As Integer
        Dim j As Integer

        Try

            TOCStructure = AddbytesString(TOCStructure, "DVDTOCINFO")

            ' The eight region fields and the five counts after them are 13 Int16 values, 26
            ' bytes. With the 10-byte marker, the first IFO entry therefore starts at offset 36.
            TOCStructure = AddbytesInt16(TOCStructure, dvd.Region1)
            TOCStructure = AddbytesInt16(TOCStructure, dvd.Region2)
            TOCStructure = AddbytesInt16(TOCStructure, dvd.Region3)
            TOCStructure = AddbytesInt16(TOCStructure, dvd.Region4)
            TOCStructure = AddbytesInt16(TOCStructure, dvd.Region5)
            TOCStructure = AddbytesInt16(TOCStructure, dvd.Region6)
            TOCStructure = AddbytesInt16(TOCStructure, dvd.Region7)
            TOCStructure = AddbytesInt16(TOCStructure, dvd.Region8)
            TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.NumberOfVolumes))
            TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.VolumeNumber))
            TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.SideID))
            TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.NumberOfTitleSets))
            TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.NumberIFOread))

            ' IFO indexes run from 1. Each entry starts with its index and the length of the file
            ' name, followed by the name itself, without extension, in ASCII (for example
            ' "VTS_01_0" is written with length 8).
            For jj = 1 To dvd.NumberIFOread
                TOCStructure = AddbytesInt16(TOCStructure, CShort(jj))

                st = System.IO.Path.GetFileNameWithoutExtension(dvd.IFO_FileName(jj))
                TOCStructure = AddbytesInt16(TOCStructure, CShort(Len(st)))
                TOCStructure = AddbytesString(TOCStructure, st)
                TOCStructure = AddbytesInt16(TOCStructure, dvd.No_Auto_Letterbox(jj))
                TOCStructure = AddbytesInt16(TOCStructure, dvd.No_Auto_pan_scan(jj))
                TOCStructure = AddbytesInt16(TOCStructure, dvd.Aspect_Ratio(jj))
                TOCStructure = AddbytesInt16(TOCStructure, dvd.Video_Standard(jj))
                TOCStructure = AddbytesInt16(TOCStructure, dvd.Coding_Mode(jj))
                TOCStructure = AddbytesInt16(TOCStructure, dvd.Film(jj))
                TOCStructure = AddbytesInt16(TOCStructure, dvd.LetterBoxed(jj))
                TOCStructure = AddbytesInt16(TOCStructure, dvd.Resolution(jj))
                TOCStructure = AddbytesInt16(TOCStructure, dvd.bitrate(jj))

                TOCStructure = AddbytesInt16(TOCStructure, dvd.Number_of_audio_tracks(jj))
                ' Each audio track is eight Int16 values followed by its language code, written
                ' with no length prefix. ParseTOCBytearray reads that code as exactly 2 bytes, so
                ' a track is 18 bytes only when the code has two characters.
                For kk = 0 To dvd.Number_of_audio_tracks(jj) - 1
                    TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.Application_Mode(jj, kk)))
                    TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.LanguageType(jj, kk)))
                    TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.MultiChannelExtension(jj, kk)))
                    TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.AudCodingMode(jj, kk)))
                    TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.NumberOfChannels(jj, kk)))
                    TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.SampleRate(jj, kk)))
                    TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.Quantization(jj, kk)))
                    TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.CodeExtention_Caption(jj, kk)))
                    'audLanguageCode
                    TOCStructure = AddbytesString(TOCStructure, dvd.AudLanguageCode(jj, kk))
                Next kk
                TOCStructure = AddbytesInt16(TOCStructure, dvd.IFO_SubPicNumberOf(jj))
                ' Each subpicture stream is the coding mode, a language code with no length
                ' prefix, and the code extension.
                For ii = 0 To dvd.IFO_SubPicNumberOf(jj) - 1
                    TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.SubCodingMode(jj, ii)))
                    TOCStructure = AddbytesString(TOCStructure, dvd.SubLanguageCode(jj, ii))
                    TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.CodeExtention(jj, ii)))
                Next
                TOCStructure = AddbytesInt16(TOCStructure, dvd.NumberProgramChains(jj))
                ' Each program chain is its 1-based number, its four playback-time parts and its
                ' chapter count, followed by its chapters.
                For ii = 0 To dvd.NumberProgramChains(jj) - 1
                    TOCStructure = AddbytesInt16(TOCStructure, CShort(ii + 1))
                    TOCStructure = AddbytesInt16(TOCStructure, dvd.PChainPlaybackTimeHours(jj, ii))
                    TOCStructure = AddbytesInt16(TOCStructure, dvd.PChainPlaybackTimeMinutes(jj, ii))
                    TOCStructure = AddbytesInt16(TOCStructure, dvd.PChainPlaybackTimeSeconds(jj, ii))
                    TOCStructure = AddbytesInt16(TOCStructure, dvd.PChainPlaybackTimeframe(jj, ii))
                    TOCStructure = AddbytesInt16(TOCStructure, dvd.ProgramChain_NumChapters(jj, ii))
                    For kk = 0 To dvd.ProgramChain_NumChapters(jj, ii) - 1
                        ' Chapter Number
                        TOCStructure = AddbytesInt16(TOCStructure, CShort(kk + 1))
                        ' Interleaved?
                        TOCStructure = AddbytesInt16(TOCStructure, dvd.Interleaved(jj, ii, kk))
                        ' number of cells
                        TOCStructure = AddbytesInt16(TOCStructure, CShort(dvd.NumberofCellsperChapter(jj, ii, kk)))
                        ' Each cell is its number, four Int16 time parts, an 8-byte Double frame
                        ' rate and two Int32 offsets, 26 bytes in all. An exception inside one
                        ' cell is swallowed, and the loop goes on with the next cell.
                        For j = 0 To dvd.NumberofCellsperChapter(jj, ii, kk) - 1
                            ' CellNumber
                            Try
                                TOCStructure = AddbytesInt16(TOCStructure, CShort(j + 1))
                                TOCStructure = AddbytesInt16(TOCStructure, dvd.CellPlaybackTimeHours(jj, ii, kk, j))
                                TOCStructure = AddbytesInt16(TOCStructure, dvd.CellPlaybackTimeMinutes(jj, ii, kk, j))
                                TOCStructure = AddbytesInt16(TOCStructure, dvd.CellPlaybackTimeSeconds(jj, ii, kk, j))
                                TOCStructure = AddbytesInt16(TOCStructure, dvd.CellPlaybackTimeframe(jj, ii, kk, j))
                                TOCStructure = AddbytesDouble(TOCStructure, dvd.CellPlaybackTimeframerate(jj, ii, kk, j))
                                TOCStructure = AddbytesInt32(TOCStructure, dvd.CellOffsetStart(jj, ii, kk, j))
                                TOCStructure = AddbytesInt32(TOCStructure, dvd.CellOffsetEnd(jj, ii, kk, j))
                            Catch ex As Exception
                            End Try
                        Next
                        ' After its cells, each chapter ends with four Int16 time parts and two
                        ' Int32 offsets, 16 bytes.
                        TOCStructure = AddbytesInt16(TOCStructure, dvd.ChapterPlaybackTimeHours(jj, ii, kk))
                        TOCStructure = AddbytesInt16(TOCStructure, dvd.ChapterPlaybackTimeMinutes(jj, ii, kk))
                        TOCStructure = AddbytesInt16(TOCStructure, dvd.ChapterPlaybackTimeSeconds(jj, ii, kk))
                        TOCStructure = AddbytesInt16(TOCStructure, dvd.ChapterPlaybackTimeframe(jj, ii, kk))
                        TOCStructure = AddbytesInt32(TOCStructure, dvd.ChapterOffsetStart(jj, ii, kk))
                        TOCStructure = AddbytesInt32(TOCStructure, dvd.ChapterOffsetEnd(jj, ii, kk))
                    Next
                Next
            Next jj
        Catch ex As Exception
        End Try

        ' The outer Catch keeps whatever was appended before the failure, so a short array can
        ' come back without any error.
        Return TOCStructure

    End Function

    ''' <summary>
    ''' Copies the parsed disc into the public DVDInfo shape: the region flags and volume data, then
    ''' one IFO object per title set with its video fields, audio tracks and subtitles. Program
    ''' chains, chapters and cells are not copied.
    ''' </summary>
    Private Function BuildDVDInfo(ByVal ParseDVD As clsDVD) As DVDInfo

        Dim oInfo As New DVDInfo()

        oInfo.Region1 = ParseDVD.Region1
        oInfo.Region2 = ParseDVD.Region2
        oInfo.Region3 = ParseDVD.Region3
        oInfo.Region4 = ParseDVD.Region4
        oInfo.Region5 = ParseDVD.Region5
        oInfo.Region6 = ParseDVD.Region6
        oInfo.Region7 = ParseDVD.Region7
        oInfo.Region8 = ParseDVD.Region8
        oInfo.NumberOfTitleSets = ParseDVD.NumberOfTitleSets
        oInfo.NumberOfVolumes = ParseDVD.NumberOfVolumes
        oInfo.SideID = ParseDVD.SideID
        oInfo.VolumeNumber = ParseDVD.VolumeNumber


        ' Dim with upper bound NumberIFOread - 1 gives an empty array when no IFO was read, and
        ' the loop then does not run.
        Dim ifos(ParseDVD.NumberIFOread - 1) As IFO

        For i As Integer = 0 To ParseDVD.NumberIFOread - 1

            ifos(i) = New IFO()

            Dim atracks As New AudioTrackCollection()

            ' clsDVD stores IFOs from index 1, while the ifos array starts at 0, hence i + 1 on
            ' every read.
            For y As Integer = 0 To ParseDVD.Number_of_audio_tracks(i + 1) - 1
                Dim audAppMode As String = ParseDVD.Application_Mode(i + 1, y)
                Dim audLangType As String = ParseDVD.LanguageType(i + 1, y)
                Dim audMultiChanExt As Integer = ParseDVD.MultiChannelExtension(i + 1, y)
                Dim audCodingMode As Integer = ParseDVD.AudCodingMode(i + 1, y)
                Dim audNumberOfChannels As Integer = ParseDVD.NumberOfChannels(i + 1, y)
                Dim audSampleRate As Integer = ParseDVD.SampleRate(i + 1, y)
                Dim audQuantization As Integer = ParseDVD.Quantization(i + 1, y)
                Dim audCodeExtentionCaption As Integer = ParseDVD.CodeExtention_Caption(i + 1, y)
                Dim audLanguageCode As String = ParseDVD.AudLanguageCode(i + 1, y)

                atracks.Add(New AudioTrack(audAppMode, audLangType, audMultiChanExt, _
                    audCodingMode, audNumberOfChannels, audSampleRate, _
                    audQuantization, audCodeExtentionCaption, audLanguageCode))
            Next y

            Dim subs As New SubtitleCollection()


            Dim m As Integer
            For m = 0 To ParseDVD.IFO_SubPicNumberOf(i + 1) - 1
                Dim sbLangCode As String = ParseDVD.SubLanguageCode(i + 1, m)
                Dim sbCodingMode As Integer = ParseDVD.SubCodingMode(i + 1, m)
                Dim sbCodeExt As Integer = ParseDVD.CodeExtention(i + 1, m)

                subs.Add(New Subtitle(sbLangCode, sbCodingMode, sbCodeExt))
            Next m

            ifos(i).Aspect_Ratio = ParseDVD.Aspect_Ratio(i + 1)
            ifos(i).Auto_Letterbox = ParseDVD.No_Auto_Letterbox(i + 1)
            ifos(i).Auto_pan_scan = ParseDVD.No_Auto_pan_scan(i + 1)
            ifos(i).Coding_Mode = ParseDVD.Coding_Mode(i + 1)
            ifos(i).Film = ParseDVD.Film(i + 1)
            ifos(i).LetterBoxed = ParseDVD.LetterBoxed(i + 1)
            ifos(i).Resolution = ParseDVD.Resolution(i + 1)
            ifos(i).Video_Standard = ParseDVD.Video_Standard(i + 1)
            ifos(i).AudioTracks = atracks
            ifos(i).Subtitles = subs
        Next i

        oInfo.ifos = ifos
        Return oInfo


    End Function


    ''' <summary>
    ''' The inverse of BuildDVDTOCStructureByteArray: reads its bytes in the same order and widths
    ''' into a new clsDVD through the property setters. Booleans come back from their Int16 -1 or
    ''' 0, and the IFO, chain, chapter and cell numbers written before each group are skipped.
    ''' </summary>
    Private Function ParseTOCBytearray(ByVal TOCbytes As Byte()) As clsDVD

        Dim dvd As New clsDVD
        ' The bytes start with the 10 ASCII bytes of "DVDTOCINFO".
        Dim pos As Integer = Len("DVDTOCINFO")
        Dim jj As Integer
        Dim ii As Integer
        Dim kk As Integer
        Dim j As Integer
        Dim nameLength As Short

        ' Each Read call advances pos by the width it consumed, so the statement order here must
        ' match the write order in BuildDVDTOCStructureByteArray exactly.
        dvd.Region1 = CBool(ReadInt16(TOCbytes, pos))
        dvd.Region2 = CBool(ReadInt16(TOCbytes, pos))
        dvd.Region3 = CBool(ReadInt16(TOCbytes, pos))
        dvd.Region4 = CBool(ReadInt16(TOCbytes, pos))
        dvd.Region5 = CBool(ReadInt16(TOCbytes, pos))
        dvd.Region6 = CBool(ReadInt16(TOCbytes, pos))
        dvd.Region7 = CBool(ReadInt16(TOCbytes, pos))
        dvd.Region8 = CBool(ReadInt16(TOCbytes, pos))
        dvd.NumberOfVolumes = ReadInt16(TOCbytes, pos)
        dvd.VolumeNumber = ReadInt16(TOCbytes, pos)
        dvd.SideID = ReadInt16(TOCbytes, pos)
        dvd.NumberOfTitleSets = ReadInt16(TOCbytes, pos)
        ' This count drives the loop below, just as dvd.NumberIFOread did when the bytes were
        ' written.
        dvd.NumberIFOread = ReadInt16(TOCbytes, pos)

        For jj = 1 To dvd.NumberIFOread
            ' Skips the 1-based IFO number, which the loop variable already supplies.
            ReadInt16(TOCbytes, pos)

            ' The name length is the number of ASCII bytes written before the name.
            nameLength = ReadInt16(TOCbytes, pos)
            dvd.IFO_FileName(jj) = ReadString(TOCbytes, pos, nameLength)
            dvd.No_Auto_Letterbox(jj) = CBool(ReadInt16(TOCbytes, pos))
            dvd.No_Auto_pan_scan(jj) = CBool(ReadInt16(TOCbytes, pos))
            dvd.Aspect_Ratio(jj) = ReadInt16(TOCbytes, pos)
            dvd.Video_Standard(jj) = ReadInt16(TOCbytes, pos)
            dvd.Coding_Mode(jj) = ReadInt16(TOCbytes, pos)
            dvd.Film(jj) = CBool(ReadInt16(TOCbytes, pos))
            dvd.LetterBoxed(jj) = CBool(ReadInt16(TOCbytes, pos))
            dvd.Resolution(jj) = ReadInt16(TOCbytes, pos)
            dvd.bitrate(jj) = ReadInt16(TOCbytes, pos)

            dvd.Number_of_audio_tracks(jj) = ReadInt16(TOCbytes, pos)
            ' Application_Mode sizes the track array, so it is set first, in ascending order.
            For kk = 0 To dvd.Number_of_audio_tracks(jj) - 1
                dvd.Application_Mode(jj, kk) = ReadInt16(TOCbytes, pos)
                dvd.LanguageType(jj, kk) = ReadInt16(TOCbytes, pos)
                dvd.MultiChannelExtension(jj, kk) = ReadInt16(TOCbytes, pos)
                dvd.AudCodingMode(jj, kk) = ReadInt16(TOCbytes, pos)
                dvd.NumberOfChannels(jj, kk) = ReadInt16(TOCbytes, pos)
                dvd.SampleRate(jj, kk) = ReadInt16(TOCbytes, pos)
                dvd.Quantization(jj, kk) = ReadInt16(TOCbytes, pos)
                dvd.CodeExtention_Caption(jj, kk) = ReadInt16(TOCbytes, pos)
                ' The two-character language code has no length prefix.
                dvd.AudLanguageCode(jj, kk) = ReadString(TOCbytes, pos, 2)
            Next kk
            dvd.IFO_SubPicNumberOf(jj) = ReadInt16(TOCbytes, pos)
            For ii = 0 To dvd.IFO_SubPicNumberOf(jj) - 1
                dvd.SubCodingMode(jj, ii) = ReadInt16(TOCbytes, pos)
                dvd.SubLanguageCode(jj, ii) = ReadString(TOCbytes, pos, 2)
                dvd.CodeExtention(jj, ii) = ReadInt16(TOCbytes, pos)
            Next
            dvd.NumberProgramChains(jj) = ReadInt16(TOCbytes, pos)
            For ii = 0 To dvd.NumberProgramChains(jj) - 1
                ' Skips the 1-based chain number written before each chain.
                ReadInt16(TOCbytes, pos)
                ' The hours setter sizes the chain array, so the chains are set in ascending order.
                dvd.PChainPlaybackTimeHours(jj, ii) = ReadInt16(TOCbytes, pos)
                dvd.PChainPlaybackTimeMinutes(jj, ii) = ReadInt16(TOCbytes, pos)
                dvd.PChainPlaybackTimeSeconds(jj, ii) = ReadInt16(TOCbytes, pos)
                dvd.PChainPlaybackTimeframe(jj, ii) = ReadInt16(TOCbytes, pos)
                dvd.ProgramChain_NumChapters(jj, ii) = ReadInt16(TOCbytes, pos)
                For kk = 0 To dvd.ProgramChain_NumChapters(jj, ii) - 1
                    ' Skips the 1-based chapter number.
                    ReadInt16(TOCbytes, pos)
                    dvd.Interleaved(jj, ii, kk) = ReadInt16(TOCbytes, pos)
                    ' The cell setters place each cell after the cells of the earlier chapters, so
                    ' the chapter's cell count is set before its cells.
                    dvd.NumberofCellsperChapter(jj, ii, kk) = ReadInt16(TOCbytes, pos)
                    For j = 0 To dvd.NumberofCellsperChapter(jj, ii, kk) - 1
                        ' Skips the 1-based cell number, then reads the 26-byte cell record.
                        ReadInt16(TOCbytes, pos)
                        dvd.CellPlaybackTimeHours(jj, ii, kk, j) = ReadInt16(TOCbytes, pos)
                        dvd.CellPlaybackTimeMinutes(jj, ii, kk, j) = ReadInt16(TOCbytes, pos)
                        dvd.CellPlaybackTimeSeconds(jj, ii, kk, j) = ReadInt16(TOCbytes, pos)
                        dvd.CellPlaybackTimeframe(jj, ii, kk, j) = ReadInt16(TOCbytes, pos)
                        dvd.CellPlaybackTimeframerate(jj, ii, kk, j) = ReadDouble(TOCbytes, pos)
                        dvd.CellOffsetStart(jj, ii, kk, j) = ReadInt32(TOCbytes, pos)
                        dvd.CellOffsetEnd(jj, ii, kk, j) = ReadInt32(TOCbytes, pos)
                    Next
                    dvd.ChapterPlaybackTimeHours(jj, ii, kk) = ReadInt16(TOCbytes, pos)
                    dvd.ChapterPlaybackTimeMinutes(jj, ii, kk) = ReadInt16(TOCbytes, pos)
                    dvd.ChapterPlaybackTimeSeconds(jj, ii, kk) = ReadInt16(TOCbytes, pos)
                    dvd.ChapterPlaybackTimeframe(jj, ii, kk) = ReadInt16(TOCbytes, pos)
                    dvd.ChapterOffsetStart(jj, ii, kk) = ReadInt32(TOCbytes, pos)
                    dvd.ChapterOffsetEnd(jj, ii, kk) = ReadInt32(TOCbytes, pos)
                Next
            Next
        Next jj

        ' If the bytes end early or the counts do not match, BitConverter throws ArgumentException
        ' and the exception goes to the caller.
        Return dvd

    End Function

    'Build the DVDID long structure as one byte array
    Private Function BuildDVDidLongBytes(ByVal dvdlong As DVDIDMod.gd3DVD.DVDIDLong) As Byte()


        ' Builds the byte payload for the long DVD match, in this order: UInt16 name length and
        ' name; UInt16 file count; for each file, UInt64 creation ticks, UInt32 size, UInt16 name
        ' length, name and a zero byte; UInt32 length and bytes of VIDEO_TS.IFO; UInt32 length and
        ' bytes of VTS_01_0.IFO. All integers use BitConverter's byte order.
        Dim nameBytes() As Byte

        Dim TempArray() As Byte = {0}


        'Bring over the name of the DVD


        Dim asbytes As New System.Text.ASCIIEncoding
        nameBytes = asbytes.GetBytes(dvdlong.DVDName)


        ' This first write replaces the {0} seed. For the label "ABC" the array starts 03 00
        ' followed by the three ASCII bytes. Convert.ToUInt16 throws OverflowException above
        ' 65535.
        TempArray = AddbytesUInt16(TempArray, Convert.ToUInt16(nameBytes.Length))
        TempArray = AddbytesString(TempArray, dvdlong.DVDName)

        'then the number of files
        TempArray = AddbytesUInt16(TempArray, Convert.ToUInt16(dvdlong.DVDFiles.Length))

        'then the name, datecreated, etc of each DVDfile
        For Each f As DVDFile In dvdlong.DVDFiles
            ' Ticks are 100-nanosecond units, a positive Long for any real date, so converting to
            ' UInt64 keeps the value.
            TempArray = AddbytesUInt64(TempArray, Convert.ToUInt64(f.FileDate.Ticks))
            TempArray = AddbytesUInt32(TempArray, Convert.ToUInt32(f.FileSize))
            asbytes = New System.Text.ASCIIEncoding
            nameBytes = asbytes.GetBytes(f.FileName)
            TempArray = AddbytesUInt16(TempArray, Convert.ToUInt16(nameBytes.Length))
            TempArray = AddbytesString(TempArray, f.FileName)
            ' A zero byte closes each file record, which is 8 + 4 + 2 + name length + 1 bytes
            ' long.
            TempArray = AddByte(TempArray, 0)

        Next

        'then the LENGTH of the VIDEO_TS.IFO
        TempArray = AddbytesUInt32(TempArray, Convert.ToUInt32(dvdlong.VIDEO_TSIFO.Length))

        ' offset marks where the raw IFO bytes begin, just after their 4-byte length prefix.
        Dim offset As Integer = TempArray.Length


        'then the VIDEO_TS.IFO file
        Dim index As Integer = 0

        ' The lengths written are those of the stored arrays, which include the extra zero byte
        ' added when GetDVDIDLong sized them.
        ReDim Preserve TempArray(TempArray.Length + dvdlong.VIDEO_TSIFO.Length - 1)

        For index = 0 To dvdlong.VIDEO_TSIFO.Length - 1
            TempArray(offset + index) = dvdlong.VIDEO_TSIFO(index)

        Next

        'then the LENGTH of the VTS010 data
        TempArray = AddbytesUInt32(TempArray, Convert.ToUInt32(dvdlong.VTS010VOB.Length))


        ' The same copy is repeated for the VTS_01_0.IFO block, after its own UInt32 length.
        offset = TempArray.Length
        'then the VTS010 data
        index = 0

        ReDim Preserve TempArray(TempArray.Length + dvdlong.VTS010VOB.Length - 1)

        For index = 0 To dvdlong.VTS010VOB.Length - 1
            TempArray(offset + index) = dvdlong.VTS010VOB(index)

        Next

        Return TempArray

    End Function
    ''' <summary>
    ''' Appends a value's BitConverter bytes and returns the enlarged array. An input of length
    ''' exactly 1 is taken to be the {0} seed and is written over, so {0} with 5 gives {5, 0}. Any
    ''' longer array is extended, so a further Int16 would make it 4 bytes. The other Addbytes
    ''' helpers follow the same rule and differ only in width.
    ''' </summary>
    Private Function AddbytesInt16(ByVal b() As Byte, ByVal value As Int16) As Byte()
        Dim s() As Byte = BitConverter.GetBytes(value)

        Dim i As Integer = b.Length
        If i = 1 Then i = 0


        ' ReDim Preserve keeps the existing bytes and reallocates, so every call copies the whole
        ' array and a long TOC costs time that grows with the square of its length.
        ReDim Preserve b(i + s.Length - 1)

        Dim o As Integer = 0

        For ii As Integer = i To (i + s.Length - 1)
            o += 1
            b(ii) = s(o - 1)
        Next

        Return b
    End Function
    ''' <summary>
    ''' Two-byte unsigned version, used for the length prefixes in BuildDVDidLongBytes.
    ''' </summary>
    Private Function AddbytesUInt16(ByVal b() As Byte, ByVal value As UInt16) As Byte()
        Dim s() As Byte = BitConverter.GetBytes(value)

        Dim i As Integer = b.Length
        If i = 1 Then i = 0


        ReDim Preserve b(i + s.Length - 1)

        Dim o As Integer = 0

        For ii As Integer = i To (i + s.Length - 1)
            o += 1
            b(ii) = s(o - 1)
        Next

        Return b
    End Function
    ''' <summary>
    ''' Four-byte signed version, used for the cell and chapter offsets.
    ''' </summary>
    Private Function AddbytesInt32(ByVal b() As Byte, ByVal value As Int32) As Byte()
        Dim s() As Byte = BitConverter.GetBytes(value)

        Dim i As Integer = b.Length
        If i = 1 Then i = 0

        ReDim Preserve b(i + s.Length - 1)

        Dim o As Integer = 0

        For ii As Integer = i To (i + s.Length - 1)
            o += 1
            b(ii) = s(o - 1)
        Next

        Return b
    End Function
    ''' <summary>
    ''' Four-byte unsigned version, used for file sizes and the IFO length prefixes.
    ''' </summary>
    Private Function AddbytesUInt32(ByVal b() As Byte, ByVal value As UInt32) As Byte()
        Dim s() As Byte = BitConverter.GetBytes(value)

        Dim i As Integer = b.Length
        If i = 1 Then i = 0

        ReDim Preserve b(i + s.Length - 1)

        Dim o As Integer = 0

        For ii As Integer = i To (i + s.Length - 1)
            o += 1
            b(ii) = s(o - 1)
        Next

        Return b
    End Function
    ''' <summary>
    ''' Eight-byte unsigned version, used for the creation ticks.
    ''' </summary>
    Private Function AddbytesUInt64(ByVal b() As Byte, ByVal value As UInt64) As Byte()
        Dim s() As Byte = BitConverter.GetBytes(value)

        Dim i As Integer = b.Length
        If i = 1 Then i = 0

        ReDim Preserve b(i + s.Length - 1)

        Dim o As Integer = 0

        For ii As Integer = i To (i + s.Length - 1)
            o += 1
            b(ii) = s(o - 1)
        Next

        Return b
    End Function
    ''' <summary>
    ''' Appends one byte. On the 1-byte seed it writes over index 0 instead, so {0} with 7 gives
    ''' {7}.
    ''' </summary>
    Private Function AddByte(ByVal b() As Byte, ByVal value As Byte) As Byte()

        Dim i As Integer = b.Length
        If i = 1 Then i = 0

        ReDim Preserve b(i)
        b(i) = value

        Return b


    End Function
    ''' <summary>
    ''' Writes the eight bytes of an IEEE double; ReadDouble reads back the same eight bytes.
    ''' </summary>
    Private Function AddbytesDouble(ByVal b() As Byte, ByVal value As Double) As Byte()
        Dim s() As Byte = BitConverter.GetBytes(value)

        Dim i As Integer = b.Length
        If i = 1 Then i = 0

        ReDim Preserve b(i + s.Length - 1)

        Dim o As Integer = 0

        For ii As Integer = i To (i + s.Length - 1)
            o += 1
            b(ii) = s(o - 1)
        Next

        Return b
    End Function
    ''' <summary>
    ''' Appends a string's ASCII bytes with no length and no terminator, so a reader must get the
    ''' length from elsewhere: a prefix written before it, or the fixed 2 bytes for language codes.
    ''' </summary>
    Private Function AddbytesString(ByVal b() As Byte, ByVal value As String) As Byte()
        'Change to our string to a byte array
        Dim s() As Byte
        Dim ByteEncoding As New System.Text.ASCIIEncoding
        ' ASCIIEncoding turns each character outside 0–127 into "?", so the byte count always
        ' equals the character count.
        s = ByteEncoding.GetBytes(value)

        Dim i As Integer = b.Length
        If i = 1 Then i = 0

        ReDim Preserve b(i + s.Length - 1)

        Dim o As Integer = 0


        For ii As Integer = i To (i + s.Length - 1)
            o += 1
            b(ii) = s(o - 1)
        Next

        Return b
    End Function

    ''' <summary>
    ''' Readers for ParseTOCBytearray: each takes its value at pos in BitConverter's byte order,
    ''' as the Addbytes helpers wrote it, and moves pos past it.
    ''' </summary>
    Private Function ReadInt16(ByVal b() As Byte, ByRef pos As Integer) As Int16
        ReadInt16 = BitConverter.ToInt16(b, pos)
        pos += 2
    End Function
    Private Function ReadInt32(ByVal b() As Byte, ByRef pos As Integer) As Int32
        ReadInt32 = BitConverter.ToInt32(b, pos)
        pos += 4
    End Function
    Private Function ReadDouble(ByVal b() As Byte, ByRef pos As Integer) As Double
        ReadDouble = BitConverter.ToDouble(b, pos)
        pos += 8
    End Function
    Private Function ReadString(ByVal b() As Byte, ByRef pos As Integer, ByVal length As Integer) As String
        ' Reads exactly length bytes as ASCII; no terminator is looked for, and a range past the
        ' end throws.
        ReadString = System.Text.Encoding.ASCII.GetString(b, pos, length)
        pos += length
    End Function

    ''' <summary>
    ''' Tries the four key folder names in order. A folder that already ends with a name (compared
    ''' in upper case) and exists is returned unchanged. Otherwise folder\name is returned when it
    ''' exists. For "D:\" the candidates are D:\ANY!\DUPLICATE, D:\SLY!\DUPLICATE, D:\AACS and
    ''' D:\VIDEO_TS, and the first one that exists wins.
    ''' </summary>
    Private Function GetVideoKeyPath(ByVal folder As String) As String
        ' return the folder holding the video or key files
        ' or Nothing if none is found

        If folder & "" = "" Then Return Nothing

        ' The order sets priority: a DUPLICATE folder is taken before AACS or VIDEO_TS on the same
        ' drive, which changes both the disc type and whether GetGD3ID finds "video_ts" in the
        ' path.
        Dim arrKeys As String() = {"ANY!\DUPLICATE", "SLY!\DUPLICATE", "AACS", "VIDEO_TS"}


        For Each fld As String In arrKeys
            ' EndsWith is a plain suffix test, so a folder like "X:\MYVIDEO_TS" also matches
            ' "VIDEO_TS" when it exists.
            If folder.ToUpper().EndsWith(fld) AndAlso IO.Directory.Exists(folder) Then
                Return folder
            End If
            Dim tempFolder As String = IO.Path.Combine(folder, fld)
            If IO.Directory.Exists(tempFolder) Then
                Return tempFolder
            End If

        Next

        ' Nothing here makes GetDVDType return 99 and GetGD3ID return "".
        Return Nothing


    End Function

#End Region

End Class
