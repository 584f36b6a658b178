<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class TrayTests
    Implements IDisposable

    ' Each test gets a new default instance. Mono's NotifyIcon(container) does not join the
    ' container, so the tray icon is disposed on its own.
    Public Sub Dispose() Implements IDisposable.Dispose
        My.Forms.frmMain.NotifyIcon1.Dispose()
        My.Forms.frmMain.Dispose()
    End Sub

    <Fact>
    Public Sub StartShowsTheDefaultInstanceWithItsImagesAndIcons()
        Dim app = My.Application
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        app.GetType().GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Assert.Same(My.Forms.frmMain, app.GetType().GetProperty("MainForm", flags).GetValue(app))

        My.Forms.frmMain.Show()
        Assert.Equal("Domain Lookup 1.0", My.Forms.frmMain.Text)
        Assert.NotNull(My.Forms.frmMain.btnGo.Image)
        Assert.NotNull(My.Forms.frmMain.NotifyIcon1.Icon)
    End Sub

    <Fact>
    Public Sub CloseBoxHidesToTheTrayAndRemembersTheBalloon()
        Dim exe As String = IO.Path.GetFileName(Application.ExecutablePath)
        SaveSetting(exe, "Systray", "bShow", "No")
        My.Forms.frmMain.Show()

        My.Forms.frmMain.Close()

        Assert.False(My.Forms.frmMain.Visible)
        Assert.False(My.Forms.frmMain.IsDisposed)
        Assert.Equal("Show", My.Forms.frmMain.HideToolStripMenuItem.Text)
        Assert.Equal("Yes", GetSetting(exe, "Systray", "bShow", "No"))
    End Sub

    ' Mono raises ItemClicked only from a real mouse release over the open menu, so the click is
    ' raised through the strip's own OnItemClicked.
    Private Sub ClickTrayItem(Item As ToolStripItem)
        GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .Invoke(My.Forms.frmMain.ContextMenuStrip1, {New ToolStripItemClickedEventArgs(Item)})
    End Sub

    <Fact>
    Public Sub TrayMenuFirstItemTogglesTheWindow()
        My.Forms.frmMain.Show()
        ClickTrayItem(My.Forms.frmMain.HideToolStripMenuItem)
        Assert.False(My.Forms.frmMain.Visible)
        Assert.Equal("Show", My.Forms.frmMain.HideToolStripMenuItem.Text)

        ClickTrayItem(My.Forms.frmMain.HideToolStripMenuItem)
        Assert.True(My.Forms.frmMain.Visible)
        Assert.Equal("Hide", My.Forms.frmMain.HideToolStripMenuItem.Text)
    End Sub
End Class
