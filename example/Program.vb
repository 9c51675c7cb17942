' Identifies a DVD folder, saves it to the GD3DVD service under a title and looks it up again:
' DVDIDExample FOLDER TITLE USERNAME PASSWORD. App.config names the service.
Module Program

    ''' <summary>
    ''' Main returns 2 when there are not exactly four arguments, 1 when the folder cannot be read
    ''' as a DVD or a service call throws, and 0 otherwise.
    ''' </summary>
    Function Main(ByVal args() As String) As Integer
        If args.Length <> 4 Then
            Console.Error.WriteLine("usage: DVDIDExample FOLDER TITLE USERNAME PASSWORD")
            Return 2
        End If
        Dim folder As String = args(0)
        Dim title As String = args(1)
        Dim client As New DVDMod
        Dim auth As New DVDMod.Authentication With {.Username = args(2), .Password = args(3), .ProductCode = "EXAMPLE"}
        ' Used here only to turn the two-letter language codes of audio and subtitle streams into
        ' names.
        Dim languages As New clsDVD

        Dim info As DVDInfo
        Try
            ' Any exception from RetrieveDVDInfo is reported as the folder holding no DVD,
            ' whatever its cause.
            info = client.RetrieveDVDInfo(folder)
        Catch ex As Exception
            Console.Error.WriteLine(folder & " holds no DVD: no VIDEO_TS folder with IFO files was read.")
            Return 1
        End Try

        Console.WriteLine("GD3 ID: " & client.GetGD3ID(folder))
        Console.WriteLine("Title sets: " & info.NumberOfTitleSets)
        For Each titleSet As IFO In info.ifos
            ' LanguageName gives Nothing for an unknown code, and VB's & turns that into an empty
            ' string, so an unknown language prints as a blank name.
            Console.WriteLine("  audio " & String.Join(", ", titleSet.AudioTracks.Select(Function(a) languages.LanguageName(a.LanguageCode) & " (" & a.NumberOfChannels & " ch)")) & _
                "; subtitles " & If(titleSet.Subtitles.Count = 0, "none", String.Join(", ", titleSet.Subtitles.Select(Function(s) languages.LanguageName(s.LanguageCode)))))
        Next
        Dim vtoc As String = client.GetVTOC(folder)
        Console.WriteLine("VTOC: " & vtoc)

        ' The VTOC goes into EditValues so that the saved disc can later be matched by it; only
        ' regions 1 to 6 are copied, since DVDMeta has no fields for 7 and 8.
        Dim meta As New DVDMeta With {.Title = title, .DiscNumber = 1, .EditValues = New EditValues With {.VTOC = vtoc}, _
            .Region_1 = info.Region1, .Region_2 = info.Region2, .Region_3 = info.Region3, _
            .Region_4 = info.Region4, .Region_5 = info.Region5, .Region_6 = info.Region6}
        ' The first allowed region, numbered from 1: with Region1 False and Region2 True, IndexOf
        ' gives 1 and region is 2. With no region set, IndexOf gives -1 and region is 0.
        Dim region As Integer = Array.IndexOf({info.Region1, info.Region2, info.Region3, info.Region4, info.Region5, info.Region6}, True) + 1
        Try
            ' The disc is saved before the lookups so that both of them can find it.
            client.SaveDVD(auth, folder, meta)
            Console.WriteLine("Saved as """ & title & """")
            Print("MatchDVDMetaNET", client.MatchDVDMetaNET(auth, folder))
            Print("SearchByTitle region " & region, client.SearchByTitle(auth, title, region))
        Catch ex As Exception
            Console.Error.WriteLine("The service failed: " & ex.Message)
            Return 1
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' A Nothing answer prints as no answer; otherwise the count is followed by one line per match.
    ''' </summary>
    Private Sub Print(ByVal lookup As String, ByVal found As DVDMatching)
        If found Is Nothing Then
            Console.WriteLine(lookup & ": no answer from the service")
            Return
        End If
        Console.WriteLine(lookup & ": " & found.DVDMatches.Length & " match(es)")
        For Each match As DVDMatch In found.DVDMatches
            Console.WriteLine("  DVD code " & match.DVDCode & ", disc " & match.DiscID & ": " & match.DVDTitle & " (GD3 ID " & match.GD3ID & ")")
        Next
    End Sub

End Module
