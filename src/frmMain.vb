' Looks up a domain across many websites at once, showing each site in its own browser tab, and
' keeps running in the system tray when the window is closed. btnGo_Click_1 cleans the typed
' domain, reads URL templates from sites.txt beside the executable, and passes each one to AddTab
' with "[domain]" replaced. Each TabPage and its CustomBrowser point to each other through Tag, so
' the navigation handlers reach the current browser from TabControl1.SelectedTab. Closing the
' window hides it unless g_bExit was set by the tray menu's Exit item beforehand.
Imports System.IO



Public Class frmMain
    ''' <summary>
    ''' Set to True only by the tray menu's Exit item, just before Me.Close. frmMain_FormClosing
    ''' reads it to decide between asking to quit and hiding, and resets it when the user declines.
    ''' </summary>
    Dim g_bExit As Boolean


    ''' <summary>
    ''' Holds the form's designer icon so the tray icon and the window show the same image.
    ''' </summary>
    Dim m_icoHappy As Icon
    Dim m_icoSad As Icon

    ''' <summary>
    ''' Creates one tab with a docked browser and starts navigating it. The cross-linked Tags let
    ''' the other handlers get the browser from a selected tab without searching its controls.
    ''' </summary>
    Public Sub AddTab(ByRef URL As String, ByRef TabControl As TabControl)

        Dim WB As New CustomBrowser
        Dim TP As New TabPage

        WB.Tag = TP
        TP.Tag = WB

        TabControl.TabPages.Add(TP)
        TP.Controls.Add(WB)

        WB.Dock = DockStyle.Fill
        Application.DoEvents()
        WB.Navigate(URL)

    End Sub
    Public Sub RemoveAll(ByRef TabControl As TabControl)

        ' The count is read once, when the loop starts, and index 0 is removed each time because
        ' the remaining pages shift down. Each page is disposed with its browser.
        For i As Long = 1 To TabControl.TabPages.Count
            Dim TP As TabPage = TabControl.TabPages(0)
            TabControl.TabPages.RemoveAt(0)
            TP.Dispose()
        Next

    End Sub

    ''' <summary>
    ''' Each navigation handler does nothing when no tab is selected, which is the case before the
    ''' first lookup.
    ''' </summary>
    Private Sub btnBack_Click(sender As System.Object, e As System.EventArgs)
        If TabControl1.SelectedTab Is Nothing Then Exit Sub
        Dim WB As CustomBrowser = TabControl1.SelectedTab.Tag
        WB.GoBack()
    End Sub

    Private Sub btnForward_Click(sender As System.Object, e As System.EventArgs)
        If TabControl1.SelectedTab Is Nothing Then Exit Sub
        Dim WB As CustomBrowser = TabControl1.SelectedTab.Tag
        WB.GoForward()

    End Sub

    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs)
        If TabControl1.SelectedTab Is Nothing Then Exit Sub
        Dim WB As CustomBrowser = TabControl1.SelectedTab.Tag
        WB.Refresh()
    End Sub

    Private Sub btnStop_Click(sender As System.Object, e As System.EventArgs)
        If TabControl1.SelectedTab Is Nothing Then Exit Sub
        Dim WB As CustomBrowser = TabControl1.SelectedTab.Tag
        WB.Stop()

    End Sub

    Private Sub btnAddTab_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub btnGo_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub TabControl1_Selected(sender As Object, e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Selected
        On Error Resume Next

        ' With no pages, SelectedTab is Nothing, so the method stops before the Tag cast.
        If TabControl1.TabPages.Count = 0 Then Exit Sub

        Dim WB As CustomBrowser = TabControl1.SelectedTab.Tag

        If WB.Url.AbsoluteUri = "" Then

        Else

        End If
    End Sub
    ''' <summary>
    ''' On failure the function ends without returning a value, so the caller gets Nothing and
    ''' ErrInfo holds the exception message.
    ''' </summary>
    Function GetFileContents(ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As String
        Try
            Dim strContents As String
            Dim objReader As StreamReader
            objReader = New StreamReader(FullPath)
            strContents = objReader.ReadToEnd()
            objReader.Close()
            Return strContents
        Catch ex As Exception
            ErrInfo = ex.Message
        End Try
    End Function
    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        ' A Yes answer leaves e.Cancel unset, so the form really closes; No clears the flag and
        ' falls through to hiding.
        If g_bExit Then
            If MessageBox.Show("Do you want to close the 'Domain Lookup'?", "Close Domain Lookup", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Exit Sub
            Else
                g_bExit = False
            End If
        End If

        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
            ' HideToolStripMenuItem is the Show/Hide toggle. Its text must match the Case labels in
            ' ContextMenuStrip1_ItemClicked.
            HideToolStripMenuItem.Text = "Show"

            ' The flag is stored per executable file name, so the tray balloon appears only on the
            ' first hide.
            If GetSetting(System.IO.Path.GetFileName(Application.ExecutablePath), "Systray", "bShow", "No") = "No" Then
                SaveSetting(System.IO.Path.GetFileName(Application.ExecutablePath), "Systray", "bShow", "Yes")
                NotifyIcon1.ShowBalloonTip(10, "I'm here:)", "The 'Domain Lookup' runs in the systray. Click on this icon in order to open me again.", ToolTipIcon.Info)
            End If
        End If
    End Sub

    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Assigning an icon to NotifyIcon1 is what lets it appear in the tray.
        m_icoHappy = Me.Icon


        NotifyIcon1.Icon = m_icoHappy
        Me.Icon = m_icoHappy
    End Sub

    Private Sub frmMain_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
        If TabControl1.SelectedTab Is Nothing Then Exit Sub
        Dim WB As CustomBrowser = TabControl1.SelectedTab.Tag

    End Sub

    Private Sub btnGo_Click_1(sender As System.Object, e As System.EventArgs) Handles btnGo.Click
        ' An empty entry stops the lookup before any existing tabs are removed.
        If cboURL1.Text = "" Then
            MsgBox("Domain name lookup is empty.", vbInformation + vbOKOnly)
            cboURL1.Focus()
            Exit Sub
        End If

        If TabControl1.TabPages.Count > 0 Then
            RemoveAll(TabControl1)

        End If

        Dim sDomain As String
        sDomain = cboURL1.Text

        If InStr(sDomain, "http://") = 1 Then
            sDomain = Mid(sDomain, Len("http://") + 1)
        End If

        If InStr(sDomain, "https://") = 1 Then
            sDomain = Mid(sDomain, Len("https://") + 1)
        End If

        If InStr(sDomain, "www.") = 1 Then
            sDomain = Mid(sDomain, Len("www.") + 1)
        End If

        cboURL1.Text = sDomain

        Dim sErrInfo As String = ""
        ' A read error makes Split receive Nothing, which gives one empty element, so the loop
        ' below adds no tabs.
        Dim sWebsites() As String = Split(GetFileContents(System.Windows.Forms.Application.StartupPath + "\sites.txt", sErrInfo), vbCrLf)
        If sErrInfo <> "" Then MsgBox(sErrInfo, vbExclamation + vbOKOnly)

        ' The last element is skipped. For a file "a" & vbCrLf & "b" & vbCrLf, Split gives three
        ' elements with UBound 2, so rows 0 and 1 become tabs and the trailing empty string does
        ' not.
        For iRow = 0 To UBound(sWebsites) - 1
            AddTab(sWebsites(iRow).Replace("[domain]", sDomain), TabControl1)
        Next


    End Sub

    ''' <summary>
    ''' These Handles-bound wrappers pass the click on to the unbound handlers above.
    ''' </summary>
    Private Sub btnBackward_Click(sender As System.Object, e As System.EventArgs) Handles btnBackward.Click
        btnBack_Click(sender, e)
    End Sub

    Private Sub btnForward_Click_1(sender As System.Object, e As System.EventArgs) Handles btnForward.Click
        btnForward_Click(sender, e)

    End Sub

    Private Sub btnRefresh_Click_1(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnStop_Click_1(sender As System.Object, e As System.EventArgs) Handles btnStop.Click
        btnStop_Click(sender, e)
    End Sub

    Private Sub cboURL1_Click(sender As System.Object, e As System.EventArgs) Handles cboURL1.Click

    End Sub

    Private Sub cboURL1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cboURL1.KeyPress

    End Sub

    ''' <summary>
    ''' Pressing Enter in the combo box runs the same lookup as the Go button.
    ''' </summary>
    Private Sub cboURL1_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles cboURL1.KeyUp
        If e.KeyCode = Keys.Enter Then
            btnGo_Click_1(sender, e)

        End If
    End Sub

    Private Sub NotifyIcon1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown
        ' A left click restores the window and keeps the Show/Hide item's text in step with what
        ' is visible.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Show()
            HideToolStripMenuItem.Text = "Hide"
        End If
    End Sub

    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        On Error Resume Next
        ' Items are matched by their displayed text, so renaming a menu item or changing the
        ' toggle text elsewhere changes which case runs.
        Select Case e.ClickedItem.Text
            Case "Exit"
                g_bExit = True
                Me.Close()
            Case "Show"
                HideToolStripMenuItem.Text = "Hide"
                Me.Show()
            Case "Hide"
                HideToolStripMenuItem.Text = "Show"
                Me.Hide()

        End Select
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub
End Class
