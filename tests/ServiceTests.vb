''' <summary>
''' Starts the stand-in for the GD3DVD service on the loopback port that App.config gives the
''' proxies, with the account the tests log in with.
''' </summary>
Public Class ServiceFixture
    Implements IDisposable

    ''' <summary>
    ''' The account must equal the one that Auth and the AuthHeader values below send. xUnit builds
    ''' this fixture once for the class, so discs saved by one test stay in the stub's memory for
    ''' all later tests.
    ''' </summary>
    Public ReadOnly Stub As New GD3DVDService.Service("tester", "secret")

    Public Sub New()
        ' The port must match the URLs that App.config gives the proxies; otherwise every call
        ' misses the stub.
        Stub.Start("http://127.0.0.1:47101/")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing the listener makes the waiting GetContext throw, which ends the stub's serving
        ' thread.
        Stub.Stop()
    End Sub
End Class

''' <summary>
''' The service jobs through DVDMod's public calls. Every test saves discs of its own seed, so the
''' discs the others saved do not match.
''' </summary>
Public Class ServiceTests
    Implements IClassFixture(Of ServiceFixture)

    Private ReadOnly Client As New DVDMod

    ''' <summary>
    ''' Any password other than the default makes the stub answer with the "Invalid username or
    ''' password" fault.
    ''' </summary>
    Private Shared Function Auth(Optional ByVal password As String = "secret") As DVDMod.Authentication
        Return New DVDMod.Authentication With {.Username = "tester", .Password = password, .ProductCode = "TEST"}
    End Function

    Private Shared Function Meta(ByVal title As String, ByVal upc As String, Optional ByVal discNumber As Integer = 1) As DVDMeta
        ' ProductionYear is set so that matches can be checked for carrying it back.
        Return New DVDMeta With {.Title = title, .UPC = upc, .DiscNumber = discNumber, .ProductionYear = 2001}
    End Function

    Private Shared Function Titles(ByVal matching As DVDMatching) As String()
        Return matching.DVDMatches.Select(Function(m) m.DVDTitle).ToArray()
    End Function

    <Fact>
    Public Sub SaveDVD_ThenBothMatchesFindTheDiscWithItsGD3ID()
        Dim dvd As String = TestDisc.WriteDvd(11)
        Assert.True(Client.SaveDVD(Auth(), dvd, Meta("Saved Disc", "11")))
        Dim gd3id As String = Client.GetGD3ID(dvd)

        For Each found As DVDMatching In {Client.MatchDVDMetaNET(Auth(), dvd), Client.MatchDVDMeta(Auth(), dvd)}
            Dim match As DVDMatch = Assert.Single(found.DVDMatches)
            Assert.Equal("Saved Disc", match.DVDTitle)
            Assert.Equal(gd3id, match.GD3ID)
            Assert.Equal(2001, match.ProductionYear)
        Next
        ' Meta leaves Country unset, and the stub returns the DVDMeta as it was stored, so "United
        ' States" must be filled in on the save path.
        Assert.Equal("United States", Client.RetrieveDVDMetaByDVDCode(Auth(), Client.RetrieveDVDCodeByUPC(Auth(), "11")).Country)
    End Sub

    <Fact>
    Public Sub MatchDVDMeta_FallsBackToTheLongIDWhenAnIfoByteChanged()
        Dim dvd As String = TestDisc.WriteDvd(12)
        Client.SaveDVD(Auth(), dvd, Meta("Changed Disc", "12"))
        Dim ifo As String = Path.Combine(dvd, "VIDEO_TS", "VIDEO_TS.IFO")
        Dim bytes() As Byte = File.ReadAllBytes(ifo)
        ' Offset &H400 lies inside the first 64 KiB that the GD3 ID hashes, so the ID changes, but
        ' the file's size does not. The stub's long-ID match compares only file names and sizes,
        ' so it still finds the disc.
        bytes(&H400) = &HFF
        File.WriteAllBytes(ifo, bytes)

        ' The proxy is called directly to show that the GD3 ID lookup alone now misses.
        Dim service As New gd3DVD.GD3DVD With {.AuthHeaderValue = New AuthHeader With {.Username = "tester", .Password = "secret"}}
        Assert.Empty(service.MatchDVDID_GD3ID(Client.GetGD3ID(dvd)).DVDMatches)
        Assert.Equal({"Changed Disc"}, Titles(Client.MatchDVDMeta(Auth(), dvd)))
        Assert.Equal({"Changed Disc"}, Titles(Client.MatchDVDMetaNET(Auth(), dvd)))
        ' A Blu-ray has no long ID, so its miss is returned as it is.
        Assert.Empty(Client.MatchDVDMeta(Auth(), TestDisc.WriteBluRay(12)).DVDMatches)
    End Sub

    <Fact>
    Public Sub MatchDVDMetaNET_FindsABluRayByItsGD3ID()
        Dim bluRay As String = TestDisc.WriteBluRay(13)
        Dim gd3id As String = Client.GetGD3ID(bluRay)
        Dim service As New gd3DVD.GD3DVD With {.AuthHeaderValue = New AuthHeader With {.Username = "tester", .Password = "secret"}}
        ' Inserted with no long ID and no TOC, so the stub can match this disc by its GD3 ID
        ' alone.
        service.InsertDVD(Meta("Blu-ray Disc", "13"), Nothing, gd3id, Nothing)

        Dim match As DVDMatch = Assert.Single(Client.MatchDVDMetaNET(Auth(), bluRay).DVDMatches)
        Assert.Equal("Blu-ray Disc", match.DVDTitle)
        Assert.Equal(gd3id, match.GD3ID)
    End Sub

    <Fact>
    Public Sub MatchDVDMeta_CRC64_FindsTheDiscByItsTOCAndRecordsTheCRC64()
        Dim dvd As String = TestDisc.WriteDvd(14)
        Client.SaveDVD(Auth(), dvd, Meta("CRC Disc", "14"))

        ' No disc has this CRC64 yet, so the stub finds the disc by its TOC and records the CRC64
        ' on it. The next line's lookup by CRC64 depends on this call running first.
        Assert.Equal({"CRC Disc"}, Titles(Client.MatchDVDMeta_CRC64(Auth(), dvd, "00A1B2C3D4E5F607")))
        Assert.Equal("CRC Disc", Client.RetrieveDVDMetaByCRC64(Auth(), "00A1B2C3D4E5F607").Title)
        ' Without a CRC64 the GD3 ID is used, and the matches carry it.
        Assert.Equal(Client.GetGD3ID(dvd), Assert.Single(Client.MatchDVDMeta_CRC64(Auth(), dvd, Nothing).DVDMatches).GD3ID)
        ' A folder that is no disc gets an empty DVDMatching.
        Assert.Null(Client.MatchDVDMeta_CRC64(Auth(), TestDisc.WriteEmptyFolder(), Nothing).DVDMatches)
    End Sub

    <Fact>
    Public Sub MatchDVDMeta_VTOC_FindsTheDiscSavedWithItsVTOC()
        Dim dvd As String = TestDisc.WriteDvd(15)
        Dim disc As DVDMeta = Meta("VTOC Disc", "15")
        ' The VTOC is stored in EditValues, the only place the stub's vToc match looks.
        disc.EditValues = New EditValues With {.VTOC = Client.GetVTOC(dvd)}
        Client.SaveDVD(Auth(), dvd, disc)

        Assert.Equal({"VTOC Disc"}, Titles(Client.MatchDVDMeta_VTOC(Auth(), dvd, Client.GetVTOC(dvd))))
    End Sub

    <Fact>
    Public Sub SearchByTitle_DropsTheLeadingTheAndKeepsToTheRegion()
        Dim inRegion As DVDMeta = Meta("Long Night Returns", "16")
        inRegion.Region_2 = True
        Client.SaveDVD(Auth(), TestDisc.WriteDvd(16), inRegion)
        Dim otherRegion As DVDMeta = Meta("Long Night Returns", "17")
        ' Same title but region 4 only, so InRegion drops this disc from a region 2 search.
        otherRegion.Region_4 = True
        Client.SaveDVD(Auth(), TestDisc.WriteDvd(17), otherRegion)

        ' The stub upper-cases only the stored title before its Contains test, so this passes only
        ' if the text arrives trimmed, without "The" and upper-cased.
        Dim found As DVDMatching = Client.SearchByTitle(Auth(), "  The Long Night ", 2)
        Assert.Equal({"16"}, found.DVDMatches.Select(Function(m) m.UPC))
    End Sub

    <Fact>
    Public Sub Retrieve_ReturnsWhatWasSavedAndDiscsOfOneUPCShareACode()
        Dim first As String = TestDisc.WriteDvd(18)
        Dim second As String = TestDisc.WriteDvd(19)
        ' Both discs share UPC 18, so the stub gives them one DVD code, and their disc numbers 1
        ' and 2 tell them apart.
        Client.SaveDVD(Auth(), first, Meta("Boxed Set", "18", 1))
        Client.SaveDVD(Auth(), second, Meta("Boxed Set Disc 2", "18", 2))

        Dim code As Integer = Client.RetrieveDVDCodeByUPC(Auth(), "18")
        Assert.NotEqual(0, code)
        Assert.Equal(code, Assert.Single(Client.MatchDVDMetaNET(Auth(), second).DVDMatches).DVDCode)
        Assert.Equal("Boxed Set", Client.RetrieveDVDMetaByDVDCode(Auth(), code).Title)
        Assert.Equal("Boxed Set Disc 2", Client.RetrieveDVDMetaByDVDID(Auth(), code, 2).Title)
        ' The stub builds a DxID as the DVD code, a hyphen and the disc number, for example "5-2".
        Assert.Equal(code & "-2", Client.RetrieveDxIDByGD3ID(Auth(), Client.GetGD3ID(second)))
        ' The stub answers 0 for a UPC that no saved disc has.
        Assert.Equal(0, Client.RetrieveDVDCodeByUPC(Auth(), "no such UPC"))
    End Sub

    <Fact>
    Public Sub AWrongPasswordEndsALookupInInvalidUsernameOrPassword()
        ' The stub answers with a SOAP fault whose faultstring is the expected message.
        ' Assert.Throws(Of Exception) requires an exception of exactly type Exception, not a
        ' subclass.
        Dim ex As Exception = Assert.Throws(Of Exception)(Function() Client.MatchDVDMetaNET(Auth("wrong"), TestDisc.WriteDvd(20)))
        Assert.Equal("Invalid username or password", ex.Message)
    End Sub

    <Fact>
    Public Sub TheLocalAndTestClientsReachTheServiceTheirSettingsName()
        ' The Local and Test proxies take their URLs from these AppSettings keys; both point at
        ' the same stub, so the disc inserted through one is found through the other.
        Dim local As New gd3DVD_Local.GD3DVD With {.AuthHeaderValue = New gd3DVD_Local.AuthHeader With {.Username = "tester", .Password = "secret"}}
        Assert.Equal(Configuration.ConfigurationManager.AppSettings("DVDIDMod.gd3DVD_Local.GD3DVD"), local.Url)
        Assert.True(local.InsertDVD(New gd3DVD_Local.DVDMeta With {.UPC = "21", .Title = "Local Disc"}, Nothing, "LOCAL-21", Nothing))

        Dim test As New gd3DVD_Test.GD3DVD With {.AuthHeaderValue = New gd3DVD_Test.AuthHeader With {.Username = "tester", .Password = "secret"}}
        Assert.Equal(Configuration.ConfigurationManager.AppSettings("DVDIDMod.gd3DVD_Test.GD3DVD"), test.Url)
        Assert.Equal("Local Disc", test.MatchDVDID_GD3ID("LOCAL-21").DVDMatches.Single().DVDTitle)
    End Sub

End Class
