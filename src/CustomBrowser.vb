' Extends WebBrowser so that page loads update its tab caption and the main form's navigation
' buttons and host list. Its Tag must hold its TabPage, and each tab's Tag must hold its browser.
Imports System.Windows.Forms

Public Class CustomBrowser
    Inherits WebBrowser

    Public Sub New()
        ScriptErrorsSuppressed = True
    End Sub

    Private Sub DocCompleted() Handles Me.DocumentCompleted
        Dim Tab As TabPage = Tag

        ' Long titles become 14 characters plus "...", so a 20-character title shows as 17
        ' characters, while titles of 15 characters or fewer show whole.
        If (DocumentTitle.Length > 15) Then
            Tab.Text = DocumentTitle.Substring(0, 14) & "..."
        Else
            Tab.Text = DocumentTitle
        End If
    End Sub

    Private Sub CustomBrowser_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles Me.Navigated
        ' Reads the selected tab's browser, which may differ from the one that navigated.
        With DirectCast(My.Forms.frmMain.TabControl1.SelectedTab.Tag, CustomBrowser)
            My.Forms.frmMain.btnBackward.Enabled = .CanGoBack
            My.Forms.frmMain.btnForward.Enabled = .CanGoForward
        End With

        My.Forms.frmMain.btnStop.Enabled = False

        ' Blank hosts and repeats are skipped.
        If My.Forms.frmMain.cboURL1.Items.Contains(e.Url.Host) = False And e.Url.Host.Trim <> "" Then
            My.Forms.frmMain.cboURL1.Items.Add(e.Url.Host)
        End If
    End Sub

    Private Sub CustomBrowser_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles MyBase.Navigating
        My.Forms.frmMain.btnStop.Enabled = True
    End Sub
End Class
