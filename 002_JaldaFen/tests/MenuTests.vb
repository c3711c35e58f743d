Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinTabControl

Public Class MenuTests
    Inherits Session

    ''' <summary>Starts the program and opens the locked Roof Bolting tab, where "normal" opens a new tab.</summary>
    Private Shared Function StartOnLockedTab() As frmMain
        ' ClickBar on the group header expands it first, so that the Roof Bolting item button
        ' exists to be clicked.
        Dim main As frmMain = Start()
        ClickBar(main, "Ground Control")
        ' Opening the locked item shows a message box, which Answering closes so the click can
        ' return.
        Answering(Sub() ClickBar(main, "Roof Bolting"))
        Return main
    End Function

    <Fact>
    Public Sub FileOpenListsTheHistoryAndNavigatesToTheAddressChosen()
        ' Written into the session's current folder before the program starts, so the Open
        ' dialog's list is filled from this one history entry.
        File.WriteAllText("browserhistory.ini", "[History]" & vbNewLine & "URL1=http://127.0.0.1/a.htm" & vbNewLine)
        OnUiThread(Sub()
                       Dim main As frmMain = StartOnLockedTab()
                       Dim control As UltraTabControl = Tabs(main)
                       main.OpenToolStripMenuItem.PerformClick()
                       ' The dialog is still open when PerformClick returns, so it is looked up
                       ' among the open forms. Single fails if none or more than one is open.
                       Dim dialog As frmOpen = Application.OpenForms.OfType(Of frmOpen).Single()
                       Assert.Equal({"http://127.0.0.1/a.htm"}, dialog.ComboBox1.Items.Cast(Of String))
                       ' OK stays disabled while the address box is empty, even though the history
                       ' entry is listed.
                       Assert.False(dialog.bOk.Enabled)
                       dialog.ComboBox1.Text = "about:blank"
                       Assert.True(dialog.bOk.Enabled)
                       ' For this address no message box appears, the dialog is disposed, and the
                       ' tab count stays at two: home plus the locked tab.
                       Assert.Empty(Answering(Sub() dialog.bOk.PerformClick()))
                       Assert.True(dialog.IsDisposed)
                       Assert.Equal(2, control.Tabs.Count)

                       main.OpenToolStripMenuItem.PerformClick()
                       dialog = Application.OpenForms.OfType(Of frmOpen).Single()
                       ' The page comes from the session folder's copy of the shipped data.
                       Dim sPage As String = Path.Combine(Folder, "onlinetraining", "home.htm")
                       ' Mono's file dialog starts in the desktop folder and fails where there is none.
                       Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
                       ' Browse opens a modal file dialog, which onDialog answers by typing the
                       ' path into its empty file name box and clicking Open. If the dialog were
                       ' still open on a later tick, Answering would close it, because it has
                       ' already been answered once.
                       Assert.Empty(Answering(Sub() dialog.bBrowse.PerformClick(),
                                              Sub(files)
                                                  files.Controls.OfType(Of ComboBox).Single(Function(c) c.Text = "").Text = sPage
                                                  ' BeginInvoke queues the Open click to run from the
                                                  ' dialog's own message loop after this timer tick
                                                  ' returns, rather than inside the tick.
                                                  files.BeginInvoke(New MethodInvoker(AddressOf files.Controls.OfType(Of Button).Single(Function(b) b.Text = "Open").PerformClick))
                                              End Sub))
                       ' Choosing a file in the browse dialog copies its full path into the
                       ' address box.
                       Assert.Equal(sPage, dialog.ComboBox1.Text)
                       ' For the local page, OK shows a message box with this caption and opens a
                       ' third tab beside the locked one.
                       Assert.Equal("Tab contains a Training Exercise", Caption(Answering(Sub() dialog.bOk.PerformClick())))
                       Assert.Equal(3, control.Tabs.Count)

                       main.OpenToolStripMenuItem.PerformClick()
                       dialog = Application.OpenForms.OfType(Of frmOpen).Single()
                       ' Cancel disposes the dialog without opening anything; the tab count is not
                       ' checked again.
                       dialog.bCancel.PerformClick()
                       Assert.True(dialog.IsDisposed)
                       main.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub GoEnterHomeAndTheWebsiteItemNavigateTheCurrentTab()
        OnUiThread(Sub()
                       Dim main As frmMain = StartOnLockedTab()
                       Dim control As UltraTabControl = Tabs(main)
                       ' roof is the locked tab. Each action below runs with it selected again, so
                       ' every navigation opens a new tab.
                       Dim roof As UltraTab = control.SelectedTab
                       main.ToolStripComboBox1.Text = "http://127.0.0.1/b.htm"
                       ' Enter is simulated by calling the host's protected OnKeyDown through
                       ' reflection, since the test cannot raise that key event publicly.
                       Dim onKeyDown As MethodInfo = GetType(ToolStripControlHost).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
                       Dim actions As Action() = {Sub() main.bGo.PerformClick(),
                                                  Sub() onKeyDown.Invoke(main.ToolStripComboBox1, {New KeyEventArgs(Keys.Enter)}),
                                                  Sub() main.bHome.PerformClick(),
                                                  Sub() main.HomePageToolStripMenuItem.PerformClick(),
                                                  Sub() main.NIOSHMiningWebsiteToolStripMenuItem.PerformClick()}
                       For Each action As Action In actions
                           roof.Selected = True
                           Assert.Equal("Tab contains a Training Exercise", Caption(Answering(action)))
                           ' Each new tab is marked as a normal tab with an empty id.
                           Assert.Equal("type^normal^id^", control.SelectedTab.Appearance.FontData.Tag)
                       Next
                       ' The two starting tabs plus one new tab per action: 2 + 5 = 7.
                       Assert.Equal(2 + actions.Length, control.Tabs.Count)
                       main.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheViewMenuTogglesTheBarsAndFullScreen()
        ' A saved width of 1 is read at start, so the split opens with the explorer bar collapsed.
        SaveSetting("JaldaFen", "frmMain", "ExplorerBarWidth", "1")
        OnUiThread(Sub()
                       Dim main As frmMain = Start()
                       Dim split As SplitContainer = Find(Of SplitContainer)(main)
                       ' The address bar starts hidden and its menu item shows it and checks
                       ' itself. The navigation bar starts shown, so its item hides it and
                       ' unchecks.
                       Assert.False(main.ToolStrip1.Visible)
                       main.AddressBarToolStripMenuItem.PerformClick()
                       Assert.True(main.ToolStrip1.Visible AndAlso main.AddressBarToolStripMenuItem.Checked)
                       main.NavigationBarToolStripMenuItem.PerformClick()
                       Assert.False(main.ToolStrip2.Visible OrElse main.NavigationBarToolStripMenuItem.Checked)

                       ' A bar collapsed at the last close comes back at 215.
                       Assert.Equal(1, split.SplitterDistance)
                       main.ExplorerBarToolStripMenuItem.PerformClick()
                       main.ExplorerBarToolStripMenuItem.PerformClick()
                       Assert.Equal(215, split.SplitterDistance)
                       ' A width set by the user is kept when the bar is hidden (distance 1) and
                       ' comes back when the bar is shown again.
                       split.SplitterDistance = 300
                       main.ExplorerBarToolStripMenuItem.PerformClick()
                       Assert.Equal(1, split.SplitterDistance)
                       Assert.False(main.ExplorerBarToolStripMenuItem.Checked)
                       main.ExplorerBarToolStripMenuItem.PerformClick()
                       Assert.Equal(300, split.SplitterDistance)

                       ' Xvfb has no window manager to maximize the window, so WindowState is not checked.
                       main.FullToolStripMenuItem.PerformClick()
                       ' Full screen hides the menu and collapses the bar. The second click
                       ' restores both, with the width of 300 kept.
                       Assert.Equal({False, 1}, {main.MenuStrip1.Visible, split.SplitterDistance})
                       main.FullToolStripMenuItem.PerformClick()
                       Assert.Equal({True, 300}, {main.MenuStrip1.Visible, split.SplitterDistance})
                       main.Close()
                   End Sub)
    End Sub
End Class
