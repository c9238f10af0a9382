' Each internet data source loaded through LoadHistDataArrays, as the scanners call it, from the
' web stand-in's price files.
Public Class DataSourceTests

    ' The served price file's lines (name line first), and the same with only some of its bars.
    Private Function Served(ByVal relative As String) As List(Of String)
        Return File.ReadAllLines(RepoPath("stubs/WebStandIn/data/" & relative)).ToList()
    End Function

    Private Function Bars(ByVal lines As List(Of String), ByVal first As Integer, ByVal count As Integer) As String
        Return lines(0) & vbLf & String.Join(vbLf, lines.Skip(1 + first).Take(count)) & vbLf
    End Function

    Private Sub Load(ByVal source As String, ByVal symbol As String)
        gDataSource = source
        gSymbol = symbol
        LoadHistDataArrays()
    End Sub

    <Fact>
    Public Sub Internet1DownloadsTheHistoryThenMergesTheUpdate()
        Dim prices As List(Of String) = Served("www.data-feed.example/prices/AAPL.csv")
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 ' The first load has all bars but the newest.
                 WithServedFile("www.data-feed.example/prices/AAPL.csv", Bars(prices, 0, 399), Sub() Load("internet1", "AAPL"))
                 Assert.Equal(399, gBarsRequested)
                 Assert.Equal(20261210L, Dates(1))
                 Assert.Equal("APPLE INC.", gCompanyName)
                 ' Then the feed holds only the newest 40 bars: its 30-bar update joins the 370
                 ' older bars kept from the first load.
                 WithServedFile("www.data-feed.example/prices/AAPL.csv", Bars(prices, 360, 40), Sub() Load("internet1", "AAPL"))
                 Assert.Equal(400, gBarsRequested)
                 Assert.Equal(20261211L, Dates(1))
                 Assert.Equal(49.1503!, O(1))
                 Assert.Equal(20250602L, Dates(400))
                 Assert.Equal("APPLE INC.", gCompanyName)
             End Sub)
    End Sub

    <Fact>
    Public Sub CoinMarketCapLoadsTheHistoryThenReadsAndPatchesItsCache()
        Dim prices As List(Of String) = Served("coinmarketcap.com/prices/bitcoin.csv")
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 Load("coinmarketcap", "bitcoin")
                 ' Bar 1 is today's bar at the current price, then the 800 days, newest first.
                 Assert.Equal(801, gBarsRequested)
                 Assert.Equal(CLng(Format(Now, "yyyyMMdd")), Dates(1))
                 Assert.Equal(20261211L, Dates(2))
                 Assert.Equal(C(2), C(1))
                 Assert.Equal("Bitcoin", gCompanyName)
                 Assert.Equal("https://bitcoin.example/", gWebSite)
                 ' Within ten minutes the cache is read: a renamed coin is not asked for.
                 WithServedFile("coinmarketcap.com/prices/bitcoin.csv", "Renamed" & Bars(prices, 0, 800).Substring(prices(0).Length),
                                Sub() Load("coinmarketcap", "bitcoin"))
                 Assert.Equal(801, gBarsRequested)
                 Assert.Equal("Bitcoin", gCompanyName)
                 ' An older cache is patched from the short page, which has one new day.
                 File.SetLastWriteTime(Path.Combine(gAPF, "CoinMarketCap-Data/bitcoin.csv"), Now.AddMinutes(-20))
                 WithServedFile("coinmarketcap.com/prices/bitcoin.csv", Bars(prices, 0, 800) & "20261212,100,110,90,105,777" & vbLf,
                                Sub() Load("coinmarketcap", "bitcoin"))
                 Assert.Equal(802, gBarsRequested)
                 Assert.Equal(20261212L, Dates(2))
                 Assert.Equal(105.0!, C(1))
                 Assert.Equal(20261211L, Dates(3))
                 Assert.Equal(20241003L, Dates(802))
             End Sub)
    End Sub

    <Fact>
    Public Sub BinanceLoadsAThousandBarsThenMergesTheNewestHundred()
        Dim prices As List(Of String) = Served("api.binance.com/prices/BTCUSDT-1d.csv")
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 Load("binance", "BTCUSDT_1 DAY")
                 Assert.Equal(800, gBarsRequested)
                 Assert.Equal(20261211L, Dates(1))
                 Assert.Equal(20241003L, Dates(800))
                 ' Then Binance holds only the newest 99 days and one more: its 100 bars join the
                 ' 701 older days kept from the first load.
                 WithServedFile("api.binance.com/prices/BTCUSDT-1d.csv", Bars(prices, 701, 99) & "20261212,100,110,90,105,777" & vbLf,
                                Sub() Load("binance", "BTCUSDT_1 DAY"))
                 Assert.Equal(801, gBarsRequested)
                 Assert.Equal(20261212L, Dates(1))
                 Assert.Equal(110.0!, H(1))
                 Assert.Equal(20241003L, Dates(801))
             End Sub)
    End Sub

    <Fact>
    Public Sub BinanceIsRefusedToBronzeAfterTenRuns()
        OnUI(Sub()
                 DismissMessageBoxes()
                 DialogsSeen.Clear()
                 gAPF = NewAppFolder()
                 gLevel = "Bronze"
                 gRunNumber = 11
                 gDataSource = "Files"
                 Forms.RampForm1.cmbSelectDataSource.SelectedIndex = 3
                 gRunNumber = 1
                 Assert.True(PumpUntil(Function() DialogsSeen.Exists(Function(d) d.Contains("Ramp Gold Real Time subscription")), 10), String.Join("|", DialogsSeen))
                 Assert.NotEqual("binance", gDataSource)
                 Assert.Equal(0, Forms.RampForm1.cmbSelectDataSource.SelectedIndex)
             End Sub)
    End Sub

    <Fact>
    Public Sub StandardSymbolListsAreDownloaded()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 Directory.CreateDirectory(Path.Combine(gAPF, "Symbol-Lists"))
                 gSymbolListsDownloaded = False
                 Forms.frmSymbolLists.Show()
                 Forms.frmSymbolLists.cmdUpdateStandardSymLists.PerformClick()
                 Assert.Equal(17, Directory.GetFiles(Path.Combine(gAPF, "Symbol-Lists"), "*.txt").Length)
                 Assert.Equal({"BTCUSDT", "ETHUSDT"}, File.ReadAllLines(Path.Combine(gAPF, "Symbol-Lists/Binance-Pairs.txt")))
                 Assert.Contains("Dow-30", Forms.frmSymbolLists.List1.Items.Cast(Of String))
                 Forms.frmSymbolLists.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub OffersPageShowsTheCouponWithItsEndDate()
        OnUI(Sub()
                 gDayZero = Now.AddDays(-5)
                 Forms.frmWebPage1.Show()
                 Dim body As String = Forms.frmWebPage1.WebBrowser1.Document.Body.InnerHtml
                 Assert.Contains("Special Offer 2", body)
                 Assert.Contains("This offer ends " & gDayZero.AddDays(10).ToString("ddd MMM. d") & ".", body)
                 Forms.frmWebPage1.Close()
             End Sub)
    End Sub

End Class
