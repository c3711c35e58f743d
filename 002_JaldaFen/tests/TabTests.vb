Imports System.IO
Imports Infragistics.Win.UltraWinTabControl

Public Class TabTests
    Inherits Session

    <Fact>
    Public Sub ExplorerBarItemsReplaceTheCurrentPageOrOpenALockedTabThatCloseButtonsClose()
        OnUiThread(Sub()
                       Dim main As frmMain = Start()
                       Dim control As UltraTabControl = Tabs(main)
                       Dim home As UltraTab = control.SelectedTab
                       ClickBar(main, "Ground Control")
                       ' Pillar Design is a normal item, so with home selected it replaces the
                       ' page without a message box. One tab stays, and it has no close buttons.
                       Assert.Empty(Answering(Sub() ClickBar(main, "Pillar Design")))
                       Assert.Equal(1, control.Tabs.Count)
                       Assert.Empty(CloseButtons(main))

                       ' Roof Bolting is locked: it opens a second tab with a tab icon and a
                       ' message box with this caption, and disables the browser shortcuts in that
                       ' tab.
                       Assert.Equal("Training Exercise", Caption(Answering(Sub() ClickBar(main, "Roof Bolting"))))
                       Dim roof As UltraTab = control.SelectedTab
                       Assert.Equal(2, control.Tabs.Count)
                       Assert.Equal("type^locked^id^roof^allowrefresh^false", roof.Appearance.FontData.Tag)
                       Assert.NotNull(roof.Appearance.Image)
                       Assert.False(CType(roof.Tag, frmMain.CustomBrowser).WebBrowserShortcutsEnabled)
                       Assert.True(main.CloseTabToolStripMenuItem.Enabled)
                       ' With two tabs there are two close buttons; a lone tab shows none.
                       Assert.Equal(2, CloseButtons(main).Length)

                       home.Selected = True
                       ' Clicking the locked item again only re-selects its existing tab, with no
                       ' message box and no new tab.
                       Assert.Empty(Answering(Sub() ClickBar(main, "Roof Bolting")))
                       Assert.Same(roof, control.SelectedTab)
                       Assert.Equal(2, control.Tabs.Count)

                       ' With the locked tab selected, a normal item opens a third tab instead of
                       ' replacing the locked page.
                       Assert.Equal("Tab contains a Training Exercise", Caption(Answering(Sub() ClickBar(main, "Pillar Design"))))
                       Assert.Equal(3, control.Tabs.Count)
                       Assert.Equal("type^normal^id^", control.SelectedTab.Appearance.FontData.Tag)

                       ' The third close button belongs to the third tab; closing it selects the
                       ' locked tab again.
                       CloseButtons(main)(2).PerformClick()
                       Application.DoEvents()
                       Assert.Same(roof, control.SelectedTab)
                       ' Close Tab closes the selected locked tab, leaving home alone and
                       ' selected, and disposes that tab's browser.
                       main.CloseTabToolStripMenuItem.PerformClick()
                       Application.DoEvents()
                       Assert.Equal({home}, control.Tabs.Cast(Of UltraTab))
                       Assert.Same(home, control.SelectedTab)
                       Assert.Empty(CloseButtons(main))
                       Assert.False(main.CloseTabToolStripMenuItem.Enabled)
                       Assert.True(CType(roof.Tag, Control).IsDisposed)
                       main.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub AnItemWithoutGroupOrTabIconReplacesThePage()
        ' A group whose entries have no Icon lines is appended to the copied local setup file.
        File.AppendAllText(Path.Combine(Folder, "onlinetraining", "exerciseslocal.ini"), vbCrLf & "[Plain Exercise]" & vbCrLf & "Title=Plain" & vbCrLf &
                           "URL1=onlinetraining\pillars.htm" & vbCrLf & "URL1 Title=Plain Page" & vbCrLf)
        OnUiThread(Sub()
                       Dim main As frmMain = Start()
                       Dim control As UltraTabControl = Tabs(main)
                       ClickBar(main, "Plain")
                       Assert.Empty(Answering(Sub() ClickBar(main, "Plain Page")))
                       ' Without a group or tab icon the item acts like a normal one and replaces
                       ' the home page, so there is still one tab.
                       Assert.Equal(1, control.Tabs.Count)
                       main.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheEscapeItemOpensOneLockedEvacTabWhereTheBrowserButtonsDoNothing()
        OnUiThread(Sub()
                       Dim main As frmMain = Start()
                       Dim control As UltraTabControl = Tabs(main)
                       Dim home As UltraTab = control.SelectedTab
                       ClickBar(main, "Escape and Rescue")
                       ClickBar(main, "Evac Training")
                       Dim evac As UltraTab = control.SelectedTab
                       ' The escape tab's Tag is the string "EvacTab" rather than a browser, and
                       ' its page holds an ElementHost.
                       Assert.Equal({"Evac Training", "EvacTab", "type^locked^"}, {evac.Text, evac.Tag, evac.Appearance.FontData.Tag})
                       Assert.NotNull(evac.Appearance.Image)
                       Assert.IsType(Of System.Windows.Forms.Integration.ElementHost)(evac.TabPage.Controls(0))
                       home.Selected = True
                       ' A second click on the escape item re-selects the same tab rather than
                       ' opening another.
                       ClickBar(main, "Evac Training")
                       Assert.Same(evac, control.SelectedTab)
                       Assert.Equal(2, control.Tabs.Count)
                       ' These clicks run outside Answering, so a modal message box would block
                       ' the test. On this tab the buttons must act without showing one.
                       For Each button As ToolStripButton In {main.bBack, main.bForward, main.bRefresh, main.bStop, main.bPrint}
                           button.PerformClick()
                       Next
                       ' Home from the locked escape tab opens a new tab instead of navigating it.
                       Assert.Equal("Tab contains a Training Exercise", Caption(Answering(Sub() main.bHome.PerformClick())))
                       Assert.Equal(3, control.Tabs.Count)
                       main.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub VRItemsStartTheRuntimeWithTheMapOrReportAMissingMap()
        ' A copy of the stub runtime is placed in runtime\System, and the runtime folder above it
        ' is registered as the install folder.
        Dim sSystem As String = Path.Combine(Folder, "runtime", "System")
        Directory.CreateDirectory(sSystem)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UE2Runtime.exe"), Path.Combine(sSystem, "UE2Runtime.exe"))
        SetRuntime(Path.Combine(Folder, "runtime"))
        OnUiThread(Sub()
                       Dim main As frmMain = Start()
                       ClickBar(main, "Escape and Rescue")
                       Assert.Empty(Answering(Sub() ClickBar(main, "Escape Route")))
                       Dim sLog As String = Path.Combine(sSystem, "UE2Runtime.log")
                       Dim waited As Stopwatch = Stopwatch.StartNew()
                       ' The runtime runs as a separate process, so the test polls for the log it
                       ' writes, giving up after 20 seconds.
                       Do Until File.Exists(sLog) OrElse waited.ElapsedMilliseconds > 20000
                           Threading.Thread.Sleep(100)
                       Loop
                       ' The log holds the map path the item passed to the runtime, with its
                       ' folder and file name joined.
                       Assert.Equal({"maps/Escape.map"}, File.ReadAllLines(sLog))

                       File.Delete(Path.Combine(Folder, "maps", "Escape.map"))
                       ' Once the map is deleted, clicking the item shows a message box instead.
                       ' The text after its first ": " is compared, trimmed.
                       Assert.Equal("Invalid Scenario.\nFile: maps/ Escape.map does not exist!", Answering(Sub() ClickBar(main, "Escape Route")).Single().Split({": "}, 2, StringSplitOptions.None)(1).Trim())
                       main.Close()
                   End Sub)
    End Sub
End Class
