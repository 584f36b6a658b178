''' <summary>
''' Drives the main form's default instance against a loopback LocalSite: each test writes a sites
''' file of page URLs holding a [domain] placeholder, enters a domain and clicks Go, then pumps the
''' message loop until the expected requests or button states appear. The tests check that each
''' lookup opens one tab per site with the bare domain, replaces earlier tabs, records the host
''' once, and that Back, Forward, Refresh and Stop follow the selected tab.
''' </summary>
Public Class BrowserTests
    Implements IDisposable

    ReadOnly Site As New LocalSite
    ReadOnly SitesFile As String = IO.Path.Combine(Application.StartupPath, "sites.txt")

    Public Sub New()
        My.Forms.frmMain.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        My.Forms.frmMain.NotifyIcon1.Dispose()
        ' Disposing the default instance makes My.Forms build a new form for the next test.
        My.Forms.frmMain.Dispose()
        Site.Dispose()
        ' Deleted so the next test starts without this test's site list.
        IO.File.Delete(SitesFile)
    End Sub

    Private Sub WriteSites(ParamArray Paths() As String)
        IO.File.WriteAllText(SitesFile, String.Concat(Paths.Select(Function(p) Site.Url(p) & vbCrLf)))
    End Sub

    Private Sub Lookup(Domain As String)
        My.Forms.frmMain.cboURL1.Text = Domain
        My.Forms.frmMain.btnGo.PerformClick()
    End Sub

    ''' <summary>
    ''' DoEvents runs the form's queued events and browser callbacks on this thread; on timeout it
    ''' simply returns, so the caller's asserts report the failure.
    ''' </summary>
    Private Shared Sub PumpUntil(Done As Func(Of Boolean), Optional Milliseconds As Integer = 10000)
        Dim Watch = Diagnostics.Stopwatch.StartNew()
        Do Until Done() OrElse Watch.ElapsedMilliseconds > Milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' Clicks a toolbar button and waits until the selected tab has loaded the page again.
    Private Sub ClickAndLoad(Button As ToolStripButton)
        Button.PerformClick()
        ' Proves a load started, so the wait below cannot return before it.
        Assert.True(My.Forms.frmMain.btnStop.Enabled)
        PumpUntil(Function() Not My.Forms.frmMain.btnStop.Enabled)
    End Sub

    <Fact>
    Public Sub LookupOpensOneTabPerSiteWithTheBareDomain()
        WriteSites("/a/[domain]", "/b?q=[domain]")

        Lookup("http://www.example.com")
        PumpUntil(Function() Site.Requests.Count = 2)

        Assert.Equal("example.com", My.Forms.frmMain.cboURL1.Text)
        Assert.Equal(2, My.Forms.frmMain.TabControl1.TabPages.Count)
        Assert.Equal(1, Site.Seen("/a/example.com"))
        Assert.Equal(1, Site.Seen("/b?q=example.com"))
        ' Kept to show that the next lookup disposes the old browsers instead of adding tabs.
        Dim FirstBrowser As CustomBrowser = My.Forms.frmMain.TabControl1.TabPages(0).Tag

        Lookup("example.org")
        ' Four requests: two from each lookup.
        PumpUntil(Function() Site.Requests.Count = 4)
        Assert.Equal(2, My.Forms.frmMain.TabControl1.TabPages.Count)
        Assert.True(FirstBrowser.IsDisposed)
        Assert.Equal(1, Site.Seen("/a/example.org"))
    End Sub

    <Fact>
    Public Sub NavigatedAddsTheHostOnceAndDisablesStop()
        WriteSites("/a/[domain]", "/b/[domain]")

        Lookup("example.com")
        Assert.True(My.Forms.frmMain.btnStop.Enabled)
        PumpUntil(Function() Site.Requests.Count = 2 AndAlso Not My.Forms.frmMain.btnStop.Enabled)

        Assert.False(My.Forms.frmMain.btnStop.Enabled)
        Assert.Equal({"127.0.0.1"}, My.Forms.frmMain.cboURL1.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub BackAndForwardFollowTheSelectedTabsHistory()
        ' With no tab open yet, the buttons do nothing.
        My.Forms.frmMain.btnBackward.PerformClick()
        My.Forms.frmMain.btnForward.PerformClick()

        WriteSites("/first/[domain]")
        Lookup("example.com")
        PumpUntil(Function() Not My.Forms.frmMain.btnStop.Enabled)
        Dim Browser As CustomBrowser = My.Forms.frmMain.TabControl1.SelectedTab.Tag
        ' A second page gives the tab a two-entry history.
        Browser.Navigate(Site.Url("/second"))
        PumpUntil(Function() Not My.Forms.frmMain.btnStop.Enabled)
        Assert.True(My.Forms.frmMain.btnBackward.Enabled)
        Assert.False(My.Forms.frmMain.btnForward.Enabled)

        ClickAndLoad(My.Forms.frmMain.btnBackward)
        ' Going back fetches the first page from the server again.
        Assert.Equal(2, Site.Seen("/first/example.com"))
        Assert.False(My.Forms.frmMain.btnBackward.Enabled)
        Assert.True(My.Forms.frmMain.btnForward.Enabled)

        ClickAndLoad(My.Forms.frmMain.btnForward)
        Assert.Equal(2, Site.Seen("/second"))
        Assert.True(My.Forms.frmMain.btnBackward.Enabled)
    End Sub

    <Fact>
    Public Sub RefreshLoadsThePageAgainAndStopEndsALoad()
        ' With no tab open these clicks must do nothing.
        My.Forms.frmMain.btnRefresh.PerformClick()
        My.Forms.frmMain.btnStop.PerformClick()

        WriteSites("/a/[domain]")
        Lookup("example.com")
        PumpUntil(Function() Not My.Forms.frmMain.btnStop.Enabled)

        ClickAndLoad(My.Forms.frmMain.btnRefresh)
        Assert.Equal(2, Site.Seen("/a/example.com"))

        ' Cleared so any host added after Stop would show.
        My.Forms.frmMain.cboURL1.Items.Clear()
        Dim Browser As CustomBrowser = My.Forms.frmMain.TabControl1.SelectedTab.Tag
        Browser.Navigate(Site.Url("/hold/"))
        ' The server holds this response until Release, so Stop lands mid-load; nothing may be
        ' added within the short wait.
        PumpUntil(Function() Site.Seen("/hold/") = 1)
        My.Forms.frmMain.btnStop.PerformClick()
        Site.Release()
        PumpUntil(Function() My.Forms.frmMain.cboURL1.Items.Count > 0, 1000)
        Assert.Empty(My.Forms.frmMain.cboURL1.Items)
    End Sub
End Class
