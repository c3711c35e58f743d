' Runs a tabbed training browser that fills an explorer bar from a curriculum INI, read locally or
' downloaded. Each explorer item carries a caret-delimited tag, and clicking it opens a web page
' in a browser tab, starts an external runtime for a VR scene, or opens the single evacuation tab.
' Each tab and its embedded CustomBrowser point to each other through their Tag properties. Each
' tab's FontData tag holds a caret string of type, id and allowrefresh, and AddTab reads it to
' decide whether to reuse a tab or open a new one. Window bounds, splitter width, toolbar
' visibility and expanded groups are saved with SaveSetting on close and restored on load after
' LoadTraining has rebuilt the groups, while visited addresses go to a small ring in
' browserhistory.ini.
Imports System.IO
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinTabs

Public Class frmMain
    ''' <summary>
    ''' Zoom levels for the selected browser; Select_Zoom passes each member's numeric value
    ''' unchanged as the last argument of the zoom command, so the values 0 to 4 must stay in this
    ''' order.
    ''' </summary>
    Private Enum iZooms As Long
        Smallest = 0
        smaller = 1
        Medium = 2
        larger = 3
        Largest = 4
    End Enum
    ''' <summary>
    ''' Key of the explorer-bar group most recently expanded; the GroupExpanded handler updates it
    ''' and nothing resets it when a group collapses.
    ''' </summary>
    Public strCurrentGroup As String = ""
    ''' <summary>
    ''' Remembered width of the explorer-bar pane. The value 1 doubles as the collapsed state:
    ''' SplitterMoved only records widths above 1, and ExplorerBarToolStripMenuItem_Click
    ''' substitutes 215 when the remembered value is still 1.
    ''' </summary>
    Public intSplitContainer1Width As Integer = 1
    ''' <summary>
    ''' Install folder of the external runtime, read from the registry in Load; LoadTraining adds VR
    ''' items only when this text does not contain "Unable", and the VR click handler builds the
    ''' executable path from it.
    ''' </summary>
    Dim sURInstDir As String = ""
    ''' <summary>
    ''' Scratch values reused for each VR entry while LoadTraining parses; only the item tag built
    ''' from them outlives the loop.
    ''' </summary>
    Dim sURMapDir As String = ""
    Dim sPaperMapURL As String = ""
    Dim sURMapName As String = ""
    ''' <summary>
    ''' Start values only: LoadTraining overwrites the home address and its icon from the [Home
    ''' Page] section, each prefixed with sURLPath.
    ''' </summary>
    Dim sHomePageURL As String = "http://www.fabrikam.example/mining/"
    ''' <summary>
    ''' Unlike sHomePageURL, this address is never replaced by the setup file, so its menu item
    ''' keeps opening the fixed site.
    ''' </summary>
    Dim sNIOSHMiningHomePageURL As String = "http://www.fabrikam.example/mining/"
    Dim sHomePageIcon As String = "nioshn.png"
    ''' <summary>
    ''' True while the form is in the full-screen mode entered from the Full menu item; only that
    ''' handler toggles it.
    ''' </summary>
    Dim blnFull As Boolean
    ''' <summary>
    ''' Raw text of the downloaded curriculum; it is written to onlinetraining\temp.txt before being
    ''' copied into the online INI.
    ''' </summary>
    Dim strHTML As String = ""
    Dim reg As New regaccess
    ''' <summary>
    ''' INI base name relative to the current directory and without the extension; LoadTraining sets
    ''' it to the local or online curriculum and appends ".ini" whenever it opens the file.
    ''' </summary>
    Dim sINIFileName As String = ""
    ''' <summary>
    ''' Prefix put before every URL and before the home icon read from the curriculum: the current
    ''' directory plus a separator for local files, and empty for online files, whose entries are
    ''' used as written.
    ''' </summary>
    Dim sURLPath As String = ""

    ''' <summary>
    ''' Startup order matters: the curriculum is loaded first because LoadTraining removes every
    ''' explorer-bar group, rebuilds the groups and collapses them, so restoring the expanded groups
    ''' has to come afterwards. Settings are read with GetSetting, using the assembly name as
    ''' application and the form's Name as section, to mirror the keys written in FormClosed.
    ''' </summary>
    Protected Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        blnFull = False
        Dim i As Integer
        'defaults to local exercises, change to online when server is ready
        Dim setupReader As New INIReader(Directory.GetCurrentDirectory & "\setupfileselection.ini")
        ' The runtime's install folder, which VR entries need; a text holding "Unable" leaves them out.
        sURInstDir = reg.ReadValue("HKEY_LOCAL_MACHINE\SOFTWARE\Unreal Technology\Installed Apps\UE2Runtime", "Folder")
        ' With no "type" entry the curriculum is local. Only the exact text "local" stays local;
        ' any other value makes LoadTraining download the file named by "location", e.g.
        ' type=online with an http address.
        LoadTraining(setupReader.ReadString("SetupFile", "type", "local"), setupReader.ReadString("SetupFile", "location", ""))

        Dim sTempGroup As String

        'load history 
        If My.Computer.FileSystem.FileExists(Directory.GetCurrentDirectory & "\browserhistory.ini") Then
            ' History entries URL1, URL2 and onward are read until the first missing or empty key,
            ' so a gap in the numbering ends the loop early. Each entry is inserted at index 0, so
            ' the last key read ends up at the top of the dropdown.
            i = 1
            Dim historyReader As New INIReader(Directory.GetCurrentDirectory & "\browserhistory.ini")
            Do While (historyReader.ReadString("History", "URL" & i, "") <> "")
                ToolStripComboBox1.Items.Insert(0, historyReader.ReadString("History", "URL" & i, ""))
                i += 1
            Loop
        End If

        'Reestablish main form size and position
        If CInt(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "Maximized", 0)) = 1 Then
            ' Maximized is stored as 1 or 0; when it is 1 the saved Left, Top, Width and Height
            ' are not applied.
            Me.WindowState = FormWindowState.Maximized
        Else
            ' Each bound falls back to the form's current value when no setting exists yet, so the
            ' first run keeps the form's own layout.
            Me.Left = CLng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "Left", Me.Left))
            Me.Top = CLng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "Top", Me.Top))
            Me.Width = CLng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "Width", Me.Width))
            Me.Height = CLng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "Height", Me.Height))
        End If

        'Reestablish splitter and ExplorerBar positions on the main-form
        SplitContainer1.SplitterDistance = CLng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "ExplorerBarWidth", 235))
        ' The remembered width starts from the restored splitter (235 on first run), so hiding and
        ' reshowing the pane returns it to this width.
        intSplitContainer1Width = SplitContainer1.SplitterDistance

        'reload open groups
        Dim groupsOpen() As String = Split(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "OpenGroups", ""), "^")
        ' OpenGroups is the caret-joined list of group keys written in FormClosed; a saved key
        ' that no longer names a group in the rebuilt curriculum matches nothing and is skipped.
        For Each sTempGroup In groupsOpen
            Dim oGroup As UltraExplorerBarGroup
            For Each oGroup In UltraExplorerBar1.Groups
                If sTempGroup = oGroup.Key Then
                    oGroup.Expanded = True
                End If
            Next
        Next

        ' Closing is off while only one tab exists; AddTab and AddEvacTab turn it on once a second
        ' tab appears, and TabClosed turns it off again when the count drops back to one.
        UltraTabControl1.AllowTabClosing = False
        UltraTabControl1.TabCloseButtonVisibility = TabCloseButtonVisibility.Never

        'show toolstrips (address bar and nav bar)
        ToolStrip1.Visible = CBool(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "AddressBarVisibility", "False"))
        ' The menu check marks are synced from the restored visibility because the toggle handlers
        ' branch on Checked. The address bar defaults to hidden and the navigation bar to shown.
        AddressBarToolStripMenuItem.Checked = ToolStrip1.Visible
        ToolStrip2.Visible = CBool(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "NavigationBarVisibility", "True"))
        NavigationBarToolStripMenuItem.Checked = ToolStrip2.Visible

        'make sure autohide explorer bar stays visible
        UltraExplorerBar1.Visible = True
        ' The explorer bar is shown on every start, and its menu item is checked to match.
        ExplorerBarToolStripMenuItem.Checked = UltraExplorerBar1.Visible
    End Sub

    ''' <summary>
    ''' Bounds are written only for a normal window. When the form is minimized, neither the bounds
    ''' nor the Maximized flag change, so the previous session's values survive. Splitter width,
    ''' toolbar visibility and expanded groups are saved in every window state.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'save main form size and position
        If Me.WindowState = FormWindowState.Maximized Then
            SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "Maximized", 1)
        ElseIf Me.WindowState <> FormWindowState.Minimized Then
            SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "Maximized", 0)
            SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "Left", Me.Left)
            SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "Top", Me.Top)
            SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "Width", Me.Width)
            SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "Height", Me.Height)
        End If
        'save splitter and ExplorerBar positions on the main form
        SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "ExplorerBarWidth", SplitContainer1.SplitterDistance)

        'save toolstip visibility stuff
        SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "AddressBarVisibility", ToolStrip1.Visible)
        SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "ExplorerBarVisibility", UltraExplorerBar1.Visible)
        SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "NavigationBarVisibility", ToolStrip2.Visible)

        'save open groups
        Dim groupsOpen As String = ""
        Dim o As UltraExplorerBarGroup
        ' Builds the caret-joined key list that Load reads back; for example, expanded groups
        ' "Intro" and "Drills" give "Intro^Drills". Because the caret is the separator, a group
        ' key containing one would come back as two keys.
        For Each o In UltraExplorerBar1.Groups
            If o.Expanded Then
                If groupsOpen <> "" Then groupsOpen += "^"
                groupsOpen += o.Key
            End If
        Next
        SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Me.Name, "OpenGroups", groupsOpen)
    End Sub

    Private Sub frmMain_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps the address combo filling the toolbar except for room for two Go-button widths;
        ' the same sizing runs when ToolStrip1 resizes.
        ToolStripComboBox1.Width = ToolStrip2.Width - (2 * bGo.Width)
    End Sub

    ''' <summary>
    ''' Dispatches on the item tag built by LoadTraining. A tag containing "escape^" opens the
    ''' evacuation tab, one containing "vr^" launches the external runtime, and anything else is
    ''' treated as a URL tag for AddTab. InStr is a substring test, so the order of these checks
    ''' decides which kind wins.
    ''' </summary>
    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        If InStr(e.Item.Tag, "escape^") <> 0 Then
            AddEvacTab(UltraTabControl1)
        ElseIf InStr(e.Item.Tag, "vr^") <> 0 Then
            ' VR tags have the form "vr^dir^map", so index 1 is the folder and index 2 is the map
            ' file. The two are joined directly, so a folder given in the INI must end with a
            ' separator; the default folder ends with "\Maps\".
            Dim arrscene() As String = Split(e.Item.Tag, "^")

            Dim myProcess As New System.Diagnostics.Process()
            Dim sURcommand As String

            If Not File.Exists(arrscene(1) + arrscene(2)) Then
                MsgBox(String.Format("Invalid Scenario.\nFile: {0} {1} does not exist!", arrscene(1), arrscene(2)))
            Else
                sURcommand = sURInstDir & "\System\UE2Runtime.exe"
                myProcess.StartInfo.FileName = sURcommand
                ' The map path is wrapped in double quotes so a path containing spaces reaches the
                ' runtime as a single argument.
                myProcess.StartInfo.Arguments = """" + arrscene(1) + arrscene(2) + """"
                myProcess.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
                myProcess.Start()
                ' Affinity applies to a running process, so it is set after Start; mask 1 limits
                ' the process to the first logical processor.
                myProcess.ProcessorAffinity = 1
            End If
            ' Returns without refreshing or focusing the tab control, since no tab was added.
            Return
        Else
            ' URL tags look like "url^icon^X^tabtype^Y^id^Z^allowrefresh^W", so splitting on the
            ' caret puts the values at indices 0, 2, 4, 6 and 8. Example:
            ' "a.htm^icon^i.png^tabtype^locked^id^ex1^allowrefresh^false" calls AddTab with URL
            ' a.htm, icon i.png, type locked, id ex1 and allowrefresh false. A value that contains
            ' a caret would shift these indices.
            Dim arrInfo() As String = Split(e.Item.Tag, "^")

            If e.Item.Tag.ToString.Contains("^") Then
                AddTab(arrInfo(0), UltraTabControl1, arrInfo(2), arrInfo(4), arrInfo(6), arrInfo(8))
            Else
                ' A tag with no caret is a bare URL and gets AddTab's default type "empty", which
                ' reselects a tab already showing that address instead of adding one.
                AddTab(e.Item.Tag, UltraTabControl1)
            End If
            Me.Refresh()
            UltraTabControl1.Focus()
        End If
    End Sub

    Private Sub UltraExplorerBar1_GroupExpanded(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles UltraExplorerBar1.GroupExpanded

        ' Only expansion is tracked; collapsing a group leaves strCurrentGroup unchanged.
        If e.Group.Key <> strCurrentGroup Then
            strCurrentGroup = e.Group.Key
        End If
    End Sub

    Private Sub bBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bBack.Click
        ' Each browser command first checks that the selected tab's Tag is a CustomBrowser,
        ' because the evacuation tab's Tag is the string "EvacTab" and has no browser to act on.
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            b.GoBack()
        End If
    End Sub

    Private Sub bForward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bForward.Click
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            b.GoForward()
        End If
    End Sub

    Private Sub bRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bRefresh.Click
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            ' A blank page is never refreshed. A tab whose FontData tag contains
            ' "allowrefresh^false" asks for confirmation first, and answering No leaves the page
            ' untouched. Only the exact text "false" triggers the prompt; any other stored value
            ' refreshes without asking.
            If Not b.Url.Equals("about:blank") Then
                If UltraTabControl1.SelectedTab.Appearance.FontData.Tag.ToString.ToLower.Contains("allowrefresh^false") Then
                    If MsgBox("If you refresh this page you may lose your place in the training exercise or application." & vbNewLine & vbNewLine & "Are you sure you want to refresh the page?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Refresh this Page?") = vbNo Then
                        Return
                    End If
                End If
                b.Refresh()
            End If
        End If
    End Sub

    Private Sub bStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bStop.Click
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            b.Stop()
        End If
    End Sub

    Private Sub bHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bHome.Click
        ' Uses the "normal" type, so the home page replaces the current tab's content unless that
        ' tab is locked, in which case AddTab opens a new tab.
        AddTab(sHomePageURL, UltraTabControl1, sHomePageIcon, "normal")
    End Sub

    Private Sub bPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bPrint.Click
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            b.ShowPrintDialog()
        End If
    End Sub

    Private Sub bGo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bGo.Click
        ' The trimmed address text goes to AddTab as a normal navigation with no icon, so it
        ' reuses the current tab unless that tab is locked.
        AddTab(ToolStripComboBox1.Text.Trim, UltraTabControl1, "", "normal")
    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
    End Sub

    Private Sub ToolStripComboBox1_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ToolStripComboBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the address box behaves like the Go button.
            AddTab(ToolStripComboBox1.Text.Trim, UltraTabControl1, "", "normal")
        End If
    End Sub

    Private Sub ToolStrip1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStrip1.Resize
        ToolStripComboBox1.Width = ToolStrip2.Width - (2 * bGo.Width)
        Me.Refresh()
    End Sub

    Private Sub HomePageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HomePageToolStripMenuItem.Click
        AddTab(sHomePageURL, UltraTabControl1, sHomePageIcon, "normal")
    End Sub

    Private Sub ForwardToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ForwardToolStripMenuItem.Click
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            b.GoForward()
        End If
    End Sub

    Private Sub BackToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackToolStripMenuItem.Click
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            b.GoBack()
        End If
    End Sub

    Private Sub NIOSHMiningWebsiteToolStripMenuItem_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles NIOSHMiningWebsiteToolStripMenuItem.Click
        ' Opens the fixed site address rather than the curriculum's home page, showing the home
        ' icon on the tab.
        AddTab(sNIOSHMiningHomePageURL, UltraTabControl1, sHomePageIcon, "normal")
    End Sub

    Private Sub StopToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StopToolStripMenuItem.Click
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            b.Stop()
        End If
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            If Not b.Url.Equals("about:blank") Then
                If UltraTabControl1.SelectedTab.Appearance.FontData.Tag.ToString.ToLower.Contains("allowrefresh^false") Then
                    ' Same confirmation rule as the Refresh button: only blank pages are skipped,
                    ' and tabs marked "allowrefresh^false" prompt first.
                    If MsgBox("If you refresh this page you may lose your place in the training exercise or application." & vbNewLine & vbNewLine & "Are you sure you want to refresh the page?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Refresh this Page?") = vbNo Then
                        Return
                    End If
                End If
                b.Refresh()
            End If
        End If
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OptionsBox.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' AboutBox shows the product name and version from My.Application.Info itself.
        Dim about As AboutBox = New AboutBox()
        about.StartPosition = FormStartPosition.CenterScreen
        about.ShowDialog()
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            b.ShowPrintDialog()
        End If
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            b.ShowPrintPreviewDialog()
        End If
    End Sub

    Private Sub PageSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem.Click
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            b.ShowPageSetupDialog()
        End If
    End Sub

    Private Sub PropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertiesToolStripMenuItem.Click
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            b.ShowPropertiesDialog()
        End If
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        frmOpen.Show()
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            b.ShowSaveAsDialog()
        End If
    End Sub

    Private Sub FullToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FullToolStripMenuItem.Click
        ' Entering full screen saves the current splitter width, hides the menu and collapses the
        ' pane to the 1-pixel sentinel before maximizing. Leaving full screen restores the menu
        ' and the saved width, but sets the window to Normal regardless of its state before full
        ' screen.
        If blnFull = True Then
            Me.WindowState = FormWindowState.Normal
            MenuStrip1.Visible = True
            SplitContainer1.SplitterDistance = intSplitContainer1Width
            blnFull = False
        Else
            intSplitContainer1Width = SplitContainer1.SplitterDistance
            MenuStrip1.Visible = False
            SplitContainer1.SplitterDistance = 1
            Me.WindowState = FormWindowState.Maximized
            blnFull = True
        End If
    End Sub

    Private Sub NavigationBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NavigationBarToolStripMenuItem.Click
        ' The check mark drives the toggle: a checked item hides the bar and unchecks itself,
        ' otherwise it shows the bar and checks itself.
        If NavigationBarToolStripMenuItem.Checked = True Then
            ToolStrip2.Visible = False
            NavigationBarToolStripMenuItem.Checked = False
        Else
            ToolStrip2.Visible = True
            NavigationBarToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub ExplorerBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExplorerBarToolStripMenuItem.Click
        ' Hiding collapses the pane to width 1 instead of changing Visible. When showing, a
        ' remembered width still at 1 is replaced with 215 so the pane reopens at a usable size.
        If ExplorerBarToolStripMenuItem.Checked = True Then
            SplitContainer1.SplitterDistance = 1
            ExplorerBarToolStripMenuItem.Checked = False
        Else
            If intSplitContainer1Width = 1 Then intSplitContainer1Width = 215
            SplitContainer1.SplitterDistance = intSplitContainer1Width
            ExplorerBarToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub AddressBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddressBarToolStripMenuItem.Click
        If AddressBarToolStripMenuItem.Checked = True Then
            ToolStrip1.Visible = False
            AddressBarToolStripMenuItem.Checked = False
        Else
            ToolStrip1.Visible = True
            AddressBarToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub LargestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LargestToolStripMenuItem.Click
        ' Each zoom item applies its level, clears all five checks, then marks itself; uncheck
        ' must run before the item sets its own check, or it would clear that check too.
        Select_Zoom(iZooms.Largest)
        uncheck()
        LargestToolStripMenuItem.Checked = True
        LargestToolStripMenuItem.CheckState = CheckState.Indeterminate
    End Sub

    Private Sub LargerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LargerToolStripMenuItem.Click
        Select_Zoom(iZooms.larger)
        uncheck()
        LargerToolStripMenuItem.Checked = True
        LargerToolStripMenuItem.CheckState = CheckState.Indeterminate
    End Sub

    Private Sub MediumToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MediumToolStripMenuItem.Click
        Select_Zoom(iZooms.Medium)
        uncheck()
        MediumToolStripMenuItem.Checked = True
        MediumToolStripMenuItem.CheckState = CheckState.Indeterminate
    End Sub

    Private Sub SmallerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SmallerToolStripMenuItem.Click
        Select_Zoom(iZooms.smaller)
        uncheck()
        SmallerToolStripMenuItem.Checked = True
        SmallerToolStripMenuItem.CheckState = CheckState.Indeterminate
    End Sub

    Private Sub SmallestToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SmallestToolStripMenuItem.Click
        Select_Zoom(iZooms.Smallest)
        uncheck()
        SmallestToolStripMenuItem.Checked = True
        SmallestToolStripMenuItem.CheckState = CheckState.Indeterminate
    End Sub

    Private Sub BrowserHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowserHelpToolStripMenuItem.Click
        ' Opens the help file from the current directory through the shell's file association for
        ' its extension.
        System.Diagnostics.Process.Start(Directory.GetCurrentDirectory & "\JaldaFenBrowserHelp.chm")
    End Sub

    Private Sub NewTabToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewTabToolStripMenuItem.Click
        ' Uses the default "empty" type, so if a tab already shows about:blank it is selected
        ' instead of adding another.
        AddTab("about:blank", UltraTabControl1)
    End Sub

    Private Sub CloseTabToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseTabToolStripMenuItem.Click
        ' Closing raises TabClosed, which disposes the browser and disables closing again once one
        ' tab is left.
        UltraTabControl1.SelectedTab.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the explorer bar from a curriculum INI. With sSetupType "local" it reads
    ''' onlinetraining\exerciseslocal.ini and prefixes URLs with the current directory. Any other
    ''' value downloads sExerciseINIFile, stores it as onlinetraining\exercisesonline.ini and uses
    ''' its URLs as written, falling back to the local file with a message if the download or the
    ''' copy fails. When a curriculum file is found, all tabs are cleared and the home page
    ''' reopened, so calling this discards every open tab.
    ''' </summary>
    Public Sub LoadTraining(ByVal sSetupType As String, ByVal sExerciseINIFile As String)
        'first remove existing groups from explorer bar
        Dim iExplorerBarGroup As Integer
        ' Groups are removed from the last index down, so each removal does not shift the groups
        ' still to be removed.
        For iExplorerBarGroup = UltraExplorerBar1.Groups.All.Length To 1 Step -1
            UltraExplorerBar1.Groups.RemoveAt(iExplorerBarGroup - 1)
        Next

        'get curiculum file here
        If sSetupType = "local" Then
            sURLPath = Directory.GetCurrentDirectory & Path.DirectorySeparatorChar
            sINIFileName = "onlinetraining\exerciseslocal"
        Else
            Try
                ' NoCacheNoStore asks for a fresh copy of the curriculum. It is installed as the
                ' process-wide WebRequest default, so it also affects any later WebRequest calls
                ' in the program.
                Dim policy As System.Net.Cache.RequestCachePolicy = New System.Net.Cache.RequestCachePolicy(System.Net.Cache.RequestCacheLevel.NoCacheNoStore)

                Dim reqFTP As System.Net.WebRequest
                reqFTP = System.Net.WebRequest.Create(sExerciseINIFile)
                System.Net.WebRequest.DefaultCachePolicy = policy

                Dim respFTP As System.Net.WebResponse
                respFTP = reqFTP.GetResponse()

                Dim sr As New StreamReader(respFTP.GetResponseStream)
                strHTML = sr.ReadToEnd
                respFTP.Close()

                ' The download is saved to temp.txt and then copied line by line into the online
                ' INI, because INIReader opens a file by path. Passing False overwrites temp.txt
                ' instead of appending to it.
                My.Computer.FileSystem.WriteAllText(Directory.GetCurrentDirectory & "\onlinetraining\temp.txt", strHTML, False)
                sINIFileName = "onlinetraining\exercisesonline"
                ' Online entries are used exactly as written, while local entries are prefixed
                ' with the current directory and a trailing separator.
                sURLPath = ""
                Try
                    Dim PrimaryURLWriter As StreamWriter
                    PrimaryURLWriter = New StreamWriter(Directory.GetCurrentDirectory & "\" & sINIFileName & ".ini")

                    Dim strMessage As String
                    Dim PrimaryURLReader As StreamReader
                    PrimaryURLReader = New StreamReader(Directory.GetCurrentDirectory & "\onlinetraining\temp.txt")
                    ' ReadLine returns Nothing at end of file, and the loop writes each line plus
                    ' a newline before testing for it, so the copy ends with one extra blank line.
                    Do
                        strMessage = PrimaryURLReader.ReadLine()
                        PrimaryURLWriter.Write(strMessage & vbNewLine)
                    Loop Until strMessage Is Nothing
                    PrimaryURLReader.Close()
                    PrimaryURLWriter.Close()
                Catch x As Exception
                    ' A failure while copying falls back to the local curriculum and the local URL
                    ' prefix.
                    sINIFileName = "onlinetraining\exerciseslocal"
                    sURLPath = Directory.GetCurrentDirectory & Path.DirectorySeparatorChar
                    MsgBox("Problem with online setup file (" & sINIFileName & ") - using local setup files...")
                End Try
            Catch ex As Exception
                ' Any failure of the request or the download itself lands here and also falls back
                ' to the local files.
                MsgBox("No online setup file found - using local setup files...")
                sURLPath = Directory.GetCurrentDirectory & Path.DirectorySeparatorChar
                sINIFileName = "onlinetraining\exerciseslocal"
            End Try
        End If

        'check for existence of file and display
        If My.Computer.FileSystem.FileExists(Directory.GetCurrentDirectory & "\" & sINIFileName & ".ini") Then
            Dim iniReader As New INIReader(Directory.GetCurrentDirectory & "\" & sINIFileName & ".ini")
            Dim arrSectionNames As ArrayList = iniReader.GetSectionNames()

            Dim sTabIcon As String = ""

            Try
                ' sURLPath turns relative entries into paths under the current directory for local
                ' setups; for example, directory C:\App with URL "training\home.htm" gives
                ' C:\App\training\home.htm. The icon gets the same prefix so Image.FromFile in
                ' AddTab can load it.
                sHomePageURL = sURLPath & iniReader.ReadString("Home Page", "URL", "http://www.fabrikam.example/mining/")
                sHomePageIcon = sURLPath & iniReader.ReadString("Home Page", "URL Tab Icon", "nioshn.png")
            Catch ex As Exception
                MsgBox("Error reading setup file!" & vbNewLine & vbNewLine & ex.Message)
            End Try

            Dim groupName As String
            Dim strSectionName As String
            Dim i As Integer
            Try
                ' Only sections whose name contains "Exercise" become groups. Each group is keyed
                ' and titled by its Title value, so titles must differ between sections to be
                ' added as separate groups. An error anywhere ends parsing for all later sections
                ' and shows one message.
                For Each strSectionName In arrSectionNames
                    groupName = ""
                    sTabIcon = ""
                    If InStr(strSectionName, "Exercise") <> 0 Then
                        'exercise 
                        groupName = iniReader.ReadString(strSectionName, "Title", "")
                        UltraExplorerBar1.Groups.Add(groupName, groupName)
                        ' The group icon is loaded from its path as given, which resolves against
                        ' the current directory when relative. It is also kept as the default tab
                        ' icon for this group's URL items.
                        If iniReader.ReadString(strSectionName, "Icon", "") <> "" Then
                            sTabIcon = iniReader.ReadString(strSectionName, "Icon", "")
                            UltraExplorerBar1.Groups.Item(groupName).Settings.AppearancesSmall.HeaderAppearance.Image = Image.FromFile(sTabIcon)
                        End If
                        ' Items are numbered from 1. For each index, the keys URLi, VRi, SEPi and
                        ' ESCAPEi are tried in that order, and the first non-empty one wins. The
                        ' loop ends at the first index that has none of them, so numbering must be
                        ' contiguous: with URL1, URL2 and URL4, only the first two are added.
                        i = 1
                        Do While (True)
                            If iniReader.ReadString(strSectionName, "URL" & i, "") <> "" Then
                                ' The item tag starts with the prefixed URL, and the "^icon^",
                                ' "^tabtype^", "^id^" and "^allowrefresh^" pairs are appended in
                                ' that fixed order to match the indices ItemClick reads.
                                Dim sURL As String = sURLPath & iniReader.ReadString(strSectionName, "URL" & i, "")
                                Dim sURLTitle As String = iniReader.ReadString(strSectionName, "URL" & i & " Title", "Link")
                                UltraExplorerBar1.Groups.Item(groupName).Items.Add("URL" & i, sURLTitle)
                                UltraExplorerBar1.Groups.Item(groupName).Items("URL" & i).Tag = sURL
                                ' Item icons are resolved against the current directory; without
                                ' one, the shared iconplaceholder.png is loaded, so that file must
                                ' be present.
                                If iniReader.ReadString(strSectionName, "URL" & i & " Icon", "") <> "" Then
                                    UltraExplorerBar1.Groups.Item(groupName).Items("URL" & i).Settings.AppearancesSmall.Appearance.Image = Image.FromFile(Path.Combine(Directory.GetCurrentDirectory, iniReader.ReadString(strSectionName, "URL" & i & " Icon", "")))
                                Else
                                    UltraExplorerBar1.Groups.Item(groupName).Items("URL" & i).Settings.AppearancesSmall.Appearance.Image = Image.FromFile(Path.Combine(Directory.GetCurrentDirectory, "iconplaceholder.png"))
                                End If
                                If iniReader.ReadString(strSectionName, "URL" & i & " Tab Icon", "") <> "" Then
                                    ' A per-item tab icon wins over the group icon. With neither
                                    ' set, the icon pair is appended empty.
                                    UltraExplorerBar1.Groups.Item(groupName).Items("URL" & i).Tag += "^icon^" & iniReader.ReadString(strSectionName, "URL" & i & " Tab Icon", "")
                                ElseIf sTabIcon <> "" Then
                                    UltraExplorerBar1.Groups.Item(groupName).Items("URL" & i).Tag += "^icon^" & sTabIcon
                                Else
                                    UltraExplorerBar1.Groups.Item(groupName).Items("URL" & i).Tag += "^icon^"
                                End If
                                ' A "Unique Tab" value of true, in any case, makes the item locked
                                ' so it opens in its own tab. Any other value, or none, gives a
                                ' normal item that may reuse the current tab.
                                If iniReader.ReadString(strSectionName, "URL" & i & " Unique Tab", "") <> "" Then
                                    If iniReader.ReadString(strSectionName, "URL" & i & " Unique Tab", "").ToLower = "true" Then
                                        UltraExplorerBar1.Groups.Item(groupName).Items("URL" & i).Tag += "^tabtype^locked"
                                    Else
                                        UltraExplorerBar1.Groups.Item(groupName).Items("URL" & i).Tag += "^tabtype^normal"
                                    End If
                                Else
                                    UltraExplorerBar1.Groups.Item(groupName).Items("URL" & i).Tag += "^tabtype^normal"
                                End If
                                If iniReader.ReadString(strSectionName, "URL" & i & " ID", "") <> "" Then
                                    UltraExplorerBar1.Groups.Item(groupName).Items("URL" & i).Tag += "^id^" & iniReader.ReadString(strSectionName, "URL" & i & " ID", "")
                                Else
                                    UltraExplorerBar1.Groups.Item(groupName).Items("URL" & i).Tag += "^id^"
                                End If
                                ' A missing "Allow Refresh" is stored as "true"; any other value
                                ' is stored in lower case, and only "false" later triggers the
                                ' refresh prompt.
                                If iniReader.ReadString(strSectionName, "URL" & i & " Allow Refresh", "") <> "" Then
                                    UltraExplorerBar1.Groups.Item(groupName).Items("URL" & i).Tag += "^allowrefresh^" & iniReader.ReadString(strSectionName, "URL" & i & " Allow Refresh", "").ToLower
                                Else
                                    UltraExplorerBar1.Groups.Item(groupName).Items("URL" & i).Tag += "^allowrefresh^true"
                                End If

                            ElseIf iniReader.ReadString(strSectionName, "VR" & i, "") <> "" Then
                                ' Secion exists so lets add the virtual reality exercise
                                If InStr(sURInstDir, "Unable") = 0 Then
                                    ' VR entries are skipped when the registry read returned text
                                    ' containing "Unable", but the index still advances, so later
                                    ' items in the section still load.
                                    sURMapName = iniReader.ReadString(strSectionName, "VR" & i, "")
                                    If sURMapName <> "" Then
                                        sURMapDir = iniReader.ReadString(strSectionName, "VR" & i & " Dir", "")
                                        ' Without a "VRi Dir" entry the map is looked up in the
                                        ' runtime's Maps folder, whose trailing separator lets the
                                        ' click handler append the map name directly.
                                        If sURMapDir = "" Then sURMapDir = sURInstDir & "\Maps\"

                                        UltraExplorerBar1.Groups.Item(groupName).Items.Add("UREX" & i, iniReader.ReadString(strSectionName, "VR" & i & " Title", "VR Exercise"))
                                        UltraExplorerBar1.Groups.Item(groupName).Items("UREX" & i).Tag = "vr^" + sURMapDir + "^" + sURMapName

                                        If iniReader.ReadString(strSectionName, "VR" & i & " Icon", "") <> "" Then
                                            UltraExplorerBar1.Groups.Item(groupName).Items("UREX" & i).Settings.AppearancesSmall.Appearance.Image = Image.FromFile(Path.Combine(Directory.GetCurrentDirectory, iniReader.ReadString(strSectionName, "VR" & i & " Icon", "")))
                                        Else
                                            UltraExplorerBar1.Groups.Item(groupName).Items("UREX" & i).Settings.AppearancesSmall.Appearance.Image = Image.FromFile(Path.Combine(Directory.GetCurrentDirectory, "iconplaceholder.png"))
                                        End If
                                    End If
                                End If
                            ElseIf iniReader.ReadString(strSectionName, "SEP" & i, "") <> "" Then
                                ' Any non-empty SEPi value adds a separator item; the value itself
                                ' is not used.
                                UltraExplorerBar1.Groups.Item(groupName).Items.Add("SEP" & i).Settings.Style = Infragistics.Win.UltraWinExplorerBar.ItemStyle.Separator
                            ElseIf iniReader.ReadString(strSectionName, "ESCAPE" & i, "") <> "" Then
                                UltraExplorerBar1.Groups.Item(groupName).Items.Add("ESCAPE" & i, iniReader.ReadString(strSectionName, "ESCAPE" & i & " Title", "Escape Training"))
                                ' The "escape^" tag is all ItemClick needs to open the evacuation
                                ' tab; the ESCAPEi value is only tested for presence.
                                UltraExplorerBar1.Groups.Item(groupName).Items("ESCAPE" & i).Tag = "escape^"
                                If iniReader.ReadString(strSectionName, "ESCAPE" & i & " Icon", "") <> "" Then
                                    UltraExplorerBar1.Groups.Item(groupName).Items("ESCAPE" & i).Settings.AppearancesSmall.Appearance.Image = Image.FromFile(Path.Combine(Directory.GetCurrentDirectory, iniReader.ReadString(strSectionName, "ESCAPE" & i & " Icon", "")))
                                Else
                                    UltraExplorerBar1.Groups.Item(groupName).Items("ESCAPE" & i).Settings.AppearancesSmall.Appearance.Image = Image.FromFile(Path.Combine(Directory.GetCurrentDirectory, "iconplaceholder.png"))
                                End If
                            Else
                                Exit Do
                            End If
                            i += 1
                        Loop
                    End If
                Next
            Catch ex As Exception
                MsgBox("Error reading setup file!" & vbNewLine & vbNewLine & ex.Message)
            End Try
            ' A curriculum with exactly one group shows it expanded; otherwise every group starts
            ' collapsed, and Load may then re-expand the groups saved from the last session.
            If UltraExplorerBar1.Groups.Count = 1 Then
                UltraExplorerBar1.Groups(0).Expanded = True
            Else
                UltraExplorerBar1.Groups.CollapseAll()
            End If

            'clear out all tabs
            UltraTabControl1.Tabs.Clear()

            'finally, add our home page
            AddTab(sHomePageURL, UltraTabControl1, sHomePageIcon, "normal")
        End If
    End Sub

    ''' <summary>
    ''' Returns the dropdown's entries, top first, as a String array. No return type is declared, so
    ''' callers receive the array typed as Object.
    ''' </summary>
    Public Function fillAddresses()
        Dim collect As System.Collections.IEnumerator = ToolStripComboBox1.Items.GetEnumerator
        Dim arr As New ArrayList()
        Do While collect.MoveNext()
            arr.Add(collect.Current)
        Loop
        Return CType(arr.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Clears only the dropdown list; browserhistory.ini is left unchanged, so Load brings those
    ''' entries back on the next start.
    ''' </summary>
    Public Sub clearDropDown()
        ToolStripComboBox1.Items.Clear()
    End Sub

    ''' <summary>
    ''' Ignores empty addresses and about:blank; anything else opens as a normal navigation. A
    ''' UriFormatException from a malformed address is caught, and the call then returns without
    ''' doing anything.
    ''' </summary>
    Public Sub Navigate(ByVal address As String)
        If String.IsNullOrEmpty(address) Then
            Return
        End If
        If address.Equals("about:blank") Then Return
        Try
            AddTab(address, UltraTabControl1, "", "normal")
        Catch e As UriFormatException
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Sends the zoom command to the selected tab's underlying browser through late binding on
    ''' ActiveXInstance. The enum value is the last argument, so Smallest sends 0 and Largest sends
    ''' 4. Nothing happens when the selected tab is not a browser.
    ''' </summary>
    Private Sub Select_Zoom(ByVal Zoom As iZooms)
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            Dim WB As Object
            WB = b.ActiveXInstance
            If Zoom = iZooms.Smallest Then
                WB.execwb(19, 2, 0)
            End If
            If Zoom = iZooms.smaller Then
                WB.execwb(19, 2, 1)
            End If
            If Zoom = iZooms.Medium Then
                WB.execwb(19, 2, 2)
            End If
            If Zoom = iZooms.larger Then
                WB.execwb(19, 2, 3)
            End If
            If Zoom = iZooms.Largest Then
                WB.execwb(19, 2, 4)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears all five zoom checks, so only the item the caller marks afterwards stays checked.
    ''' </summary>
    Private Sub uncheck()
        SmallestToolStripMenuItem.Checked = False
        SmallerToolStripMenuItem.Checked = False
        MediumToolStripMenuItem.Checked = False
        LargerToolStripMenuItem.Checked = False
        LargestToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' Records dragged widths only when they are above 1, so collapsing to the 1-pixel sentinel
    ''' never overwrites the width to restore. Any wider splitter position also re-checks the
    ''' explorer-bar menu item.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If SplitContainer1.SplitterDistance > 1 Then
            intSplitContainer1Width = SplitContainer1.SplitterDistance
            ExplorerBarToolStripMenuItem.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Opens one evacuation tab hosting an ElementHost that fills the page, or selects the existing
    ''' tab whose Tag is the string "EvacTab". Its FontData tag "type^locked^" makes AddTab treat it
    ''' as locked, so normal navigations open in a new tab instead of replacing it.
    ''' </summary>
    Public Sub AddEvacTab(ByRef TabControl As UltraTabControl)
        'first make sure an evac tab is not already open
        Dim t As UltraTab
        For Each t In TabControl.Tabs
            ' TypeOf is checked first because browser tabs carry a CustomBrowser in Tag, and
            ' AndAlso skips the string comparison for them.
            If TypeOf t.Tag Is String AndAlso t.Tag = "EvacTab" Then
                t.Selected = True
                t.EnsureTabInView()
                Return
            End If
        Next
        Dim EvacHost As New System.Windows.Forms.Integration.ElementHost
        Dim newtab As New UltraTab
        EvacHost.Dock = DockStyle.Fill

        EvacHost.BackColor = Color.White
        EvacHost.BackColorTransparent = False
        ' BeginUpdate and EndUpdate bracket the add and the appearance changes so the tab strip is
        ' updated once at the end.
        TabControl.BeginUpdate()
        TabControl.Tabs.Add(newtab)
        newtab.TabPage.Controls.Add(EvacHost)

        ' joystick.gif is loaded relative to the current directory.
        newtab.Appearance.Image = Image.FromFile("joystick.gif")
        newtab.Appearance.ImageHAlign = Infragistics.Win.HAlign.Left
        newtab.Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        newtab.Text = "Evac Training"
        newtab.Tag = "EvacTab"
        newtab.Appearance.FontData.Tag = "type^locked^"

        newtab.Selected = True
        newtab.EnsureTabInView()
        TabControl.EndUpdate()

        If TabControl.Tabs.Count > 1 Then
            UltraTabControl1.AllowTabClosing = True
            UltraTabControl1.TabCloseButtonVisibility = TabCloseButtonVisibility.Always
            CloseTabToolStripMenuItem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens or reuses a browser tab for URL, choosing the path by strTabType. With "empty" (the
    ''' default), or when the control has no tabs, a tab already showing the same address is
    ''' reselected, else a new tab is added. With "locked", a tab with the same id is reselected,
    ''' else a dedicated tab is added after a notice. With "normal", the selected tab's page is
    ''' replaced unless that tab is locked. Every tab's FontData tag records the type and id, plus
    ''' "^allowrefresh^X" when refresh is restricted.
    ''' </summary>
    Public Sub AddTab(ByRef URL As String, ByRef TabControl As UltraTabControl, Optional strTabIcon As String = "", Optional strTabType As String = "empty", Optional strID As String = "", Optional strAllowRefresh As String = "true")
        Dim wb As New frmMain.CustomBrowser
        Dim newtab As New UltraTab
        Dim strID2 As String = ""
        ' mainFrm must be set before the browser navigates, because its Navigating and Navigated
        ' handlers update this form's controls.
        wb.mainFrm = Me
        'first check if URL navigating to already exists in a tab
        If TabControl.Tabs.Count = 0 Or strTabType = "empty" Then
            Dim t As UltraTab
            For Each t In TabControl.Tabs
                If TypeOf t.Tag Is CustomBrowser Then
                    Dim tempCustBrowser As CustomBrowser = CType(t.Tag, CustomBrowser)
                    If tempCustBrowser.Url.AbsoluteUri.ToLower.Replace("file:///", "").Replace("file://", "").Replace("%20", "").Replace("/", "").Replace("\", "") = URL.ToLower.Replace("/", "").Replace("\", "").Replace(" ", "") Then
                        t.Selected = True
                        t.EnsureTabInView()
                        Return
                    End If
                End If
            Next

            ' New tab...
            wb.Tag = newtab
            ' Browser and tab point at each other: the tab's Tag lets the toolbar handlers and
            ' TabClosed find the browser, and the browser's Tag lets DocCompleted retitle its tab.
            newtab.Tag = wb
            TabControl.BeginUpdate()
            TabControl.Tabs.Add(newtab)
            newtab.TabPage.Controls.Add(wb)
            wb.Dock = DockStyle.Fill
            ' Navigation starts before the icon and the FontData tag are set; DocCompleted fills
            ' in the tab title later.
            wb.Navigate(URL)
            If strTabIcon <> "" Then
                newtab.Appearance.Image = Image.FromFile(strTabIcon)
                newtab.Appearance.ImageHAlign = Infragistics.Win.HAlign.Left
                newtab.Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
            End If
            If strTabType = "empty" Then
                ' An "empty" request is recorded as a normal tab carrying the given id.
                newtab.Appearance.FontData.Tag = "type^normal^id^" & strID
            Else
                ' Other types reach this line only when the control had no tabs and store the type
                ' without an id; for example, the home page after LoadTraining gets "type^normal".
                newtab.Appearance.FontData.Tag = "type^" & strTabType
            End If
            If strAllowRefresh <> "true" Then
                newtab.Appearance.FontData.Tag += "^allowrefresh^" & strAllowRefresh
            End If
            newtab.Selected = True
            newtab.EnsureTabInView()
            TabControl.EndUpdate()

        ElseIf strTabType = "locked" Then

            ' New tab with items from Explorer Bar
            ' first check if URL navigating to already exists in a locked exercise tab
            Dim t As UltraTab
            For Each t In TabControl.Tabs
                ' Each tab's id is the text after its first "id^", cut at the next caret; for
                ' example, "type^locked^id^ex1^allowrefresh^false" gives "ex1". The comparison is
                ' trimmed and case-insensitive, so an empty id equals the empty id stored by tabs
                ' opened through the normal path.
                If t.Appearance.FontData.Tag.ToString.Contains("id^") Then
                    strID2 = t.Appearance.FontData.Tag.ToString.Substring(t.Appearance.FontData.Tag.ToString.IndexOf("id^") + 3)
                    If strID2.Contains("^") Then strID2 = strID2.Substring(0, strID2.IndexOf("^"))
                    If strID2.Trim.ToLower = strID.Trim.ToLower Then
                        t.Selected = True
                        t.EnsureTabInView()
                        Return
                    End If
                End If
            Next
            ' The notice appears each time a new locked tab is about to be created.
            MsgBox("The item you selected is a training exercise. In order to maintain your place in the exercise this item will open in it's own tab." & vbNewLine & vbNewLine & "The content of this tab will not be replaced by other content you might select.", MsgBoxStyle.Information, "Training Exercise")

            ' New tab...
            wb.Tag = newtab
            newtab.Tag = wb
            TabControl.BeginUpdate()
            TabControl.Tabs.Add(newtab)
            newtab.TabPage.Controls.Add(wb)
            wb.Dock = DockStyle.Fill
            wb.Navigate(URL)
            If strTabIcon <> "" Then
                newtab.Appearance.Image = Image.FromFile(strTabIcon)
                newtab.Appearance.ImageHAlign = Infragistics.Win.HAlign.Left
                newtab.Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
            End If
            ' Locked tabs store their id, so a later click on the same item finds and reselects
            ' this tab.
            newtab.Appearance.FontData.Tag = "type^locked^id^" & strID
            ' When refresh is restricted, the browser's keyboard shortcuts are turned off as well,
            ' so shortcut keys cannot bypass the toolbar prompt; only tabs opened on this locked
            ' path get this.
            If strAllowRefresh <> "true" Then
                newtab.Appearance.FontData.Tag += "^allowrefresh^" & strAllowRefresh
                ' Locks the tab to prevent refreshing
                wb.WebBrowserShortcutsEnabled = False
            End If
            newtab.Selected = True
            newtab.EnsureTabInView()
            TabControl.EndUpdate()
        ElseIf strTabType = "normal" Then
            'If the target navigation points to a locked tab then open a new normal tab and present a message
            If UltraTabControl1.SelectedTab.Appearance.FontData.Tag.ToString.Contains("^locked") Then
                ' "^locked" matches both AddTab's locked tabs and the evacuation tab's
                ' "type^locked^", so neither is overwritten; the request opens in a new normal tab
                ' instead.
                MsgBox("The current tab contains a training exercise!" & vbNewLine & vbNewLine & "If you replace the content in this tab you may lose your place in the exercise. To prevent that from happening your request will be opened in a new tab.", MsgBoxStyle.Information, "Tab contains a Training Exercise")
                ' New tab...
                wb.Tag = newtab
                newtab.Tag = wb
                TabControl.BeginUpdate()
                TabControl.Tabs.Add(newtab)
                newtab.TabPage.Controls.Add(wb)
                wb.Dock = DockStyle.Fill
                wb.Navigate(URL)
                If strTabIcon <> "" Then
                    newtab.Appearance.Image = Image.FromFile(strTabIcon)
                    newtab.Appearance.ImageHAlign = Infragistics.Win.HAlign.Left
                    newtab.Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
                End If
                newtab.Appearance.FontData.Tag = "type^normal^id^" & strID
                If strAllowRefresh <> "true" Then
                    newtab.Appearance.FontData.Tag += "^allowrefresh^" & strAllowRefresh
                End If
                newtab.Selected = True
                newtab.EnsureTabInView()
                TabControl.EndUpdate()
            Else
                ' Otherwise go to the selected page
                '  Just replace this tabs content
                Dim currentBrowser As CustomBrowser = CType(UltraTabControl1.SelectedTab.Tag, CustomBrowser)
                ' Reuses the selected tab's browser. Its icon changes only when a new one is
                ' given, but its FontData tag is rewritten as normal with the new id, which drops
                ' any earlier allowrefresh restriction unless one is passed again.
                currentBrowser.Navigate(URL)
                If strTabIcon <> "" Then
                    UltraTabControl1.BeginUpdate()
                    UltraTabControl1.SelectedTab.Appearance.Image = Image.FromFile(strTabIcon)
                    UltraTabControl1.SelectedTab.Appearance.ImageHAlign = Infragistics.Win.HAlign.Left
                    UltraTabControl1.SelectedTab.Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
                    UltraTabControl1.SelectedTab.EnsureTabInView()
                    UltraTabControl1.EndUpdate()
                End If
                UltraTabControl1.SelectedTab.Appearance.FontData.Tag = "type^normal^id^" & strID
                If strAllowRefresh <> "true" Then
                    UltraTabControl1.SelectedTab.Appearance.FontData.Tag += "^allowrefresh^" & strAllowRefresh
                End If
            End If
        End If
        ' Reached only when a tab was added or its content replaced, since the reselect paths
        ' return earlier; a second tab switches closing on.
        If TabControl.Tabs.Count > 1 Then
            UltraTabControl1.AllowTabClosing = True
            UltraTabControl1.TabCloseButtonVisibility = TabCloseButtonVisibility.Always
            CloseTabToolStripMenuItem.Enabled = True
        End If
        ' The browser's Navigated handler calls this again once the page has changed, so the
        ' buttons also catch up after the navigation completes.
        RefreshNavigationButtons()
    End Sub

    Private Sub UltraTabControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltraTabControl1.DoubleClick
        ' Double-clicking the tab area opens a blank tab, or reselects an existing blank one.
        AddTab("about:blank", UltraTabControl1)
    End Sub

    Private Sub UltraTabControl1_SelectedTabChanged(sender As Object, e As SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged
        RefreshNavigationButtons()
    End Sub

    ''' <summary>
    ''' Mirrors the selected browser's address and history into the address box, the back and
    ''' forward buttons and their menu items. A new tab whose Url is still Nothing leaves the
    ''' address text unchanged.
    ''' </summary>
    Public Sub RefreshNavigationButtons()
        If TypeOf UltraTabControl1.SelectedTab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = UltraTabControl1.SelectedTab.Tag
            If b.Url IsNot Nothing Then ToolStripComboBox1.Text = b.Url.AbsoluteUri
            bBack.Enabled = b.CanGoBack
            bForward.Enabled = b.CanGoForward
            BackToolStripMenuItem.Enabled = b.CanGoBack
            ForwardToolStripMenuItem.Enabled = b.CanGoForward
        End If
    End Sub

#Region "Tab Management and Closing"
    ''' <summary>
    ''' Runs after a tab closes: its browser and the tab are disposed, and when one tab remains
    ''' closing is switched off so the last tab cannot be closed.
    ''' </summary>
    Private Sub UltraTabControl1_TabClosed(sender As Object, e As TabClosedEventArgs) Handles UltraTabControl1.TabClosed
        If TypeOf e.Tab.Tag Is CustomBrowser Then
            Dim b As CustomBrowser = CType(e.Tab.Tag, CustomBrowser)
            b.Dispose()
        End If
        e.Tab.Dispose()
        If UltraTabControl1.Tabs.Count = 1 Then
            UltraTabControl1.AllowTabClosing = False
            UltraTabControl1.TabCloseButtonVisibility = TabCloseButtonVisibility.Never
            CloseTabToolStripMenuItem.Enabled = False
        End If
    End Sub
#End Region


#Region "Custom Browser Class"
    ''' <summary>
    ''' WebBrowser subclass used for every browser tab. It needs mainFrm set, and its Tag set to its
    ''' UltraTab, before navigating, because its handlers update that form's address box and history
    ''' and that tab's title.
    ''' </summary>
    Class CustomBrowser : Inherits WebBrowser


        Public mainFrm As frmMain
        ''' <summary>
        ''' The listed window messages go to DefWndProc and return early, so the base browser never
        ''' handles them; every other message takes the normal path.
        ''' </summary>
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            ' Suppress Context Menu
            Select Case m.Msg
                Case 513, 516, 519, 33
                    DefWndProc(m)
                    Exit Sub
            End Select
            MyBase.WndProc(m)
        End Sub
        Public Sub New()
            ' Script errors in loaded pages are suppressed, so they do not interrupt the user with
            ' dialogs.
            ScriptErrorsSuppressed = True

        End Sub
        ''' <summary>
        ''' Titles the owning tab from DocumentTitle; a blank title gives "Untitled". Titles longer
        ''' than 19 characters are cut to 18 plus "...": a 25-character title shows its first 18
        ''' characters then "...", while one of exactly 19 shows in full. The tooltip holds the full
        ''' title and address.
        ''' </summary>
        Private Sub DocCompleted() Handles Me.DocumentCompleted
            Dim MyTab As UltraTab = CType(Me.Tag, UltraTab)
            If DocumentTitle.Trim = "" Then
                MyTab.Text = "Untitled"
                MyTab.ToolTipText = "Untitled (" & Url.AbsoluteUri & ")"
            Else
                If DocumentTitle.Length > 19 Then
                    MyTab.Text = DocumentTitle.Substring(0, 18) & "..."
                Else : MyTab.Text = DocumentTitle
                End If
                MyTab.ToolTipText = DocumentTitle & " (" & Url.AbsoluteUri & ")"
            End If
        End Sub
        ''' <summary>
        ''' Adds a new address to history. If the address is not already in the dropdown, it is
        ''' inserted at the top and written to browserhistory.ini as URLn, where n is
        ''' TotalURLs/Total (default 1). When Total reaches 20 it restarts at 1, so slots URL1 to
        ''' URL19 form a ring: after writing URL19, Total is 20, and the next new address goes to
        ''' URL1 with Total 2.
        ''' </summary>
        Private Sub CustomBrowser_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles Me.Navigated

            Dim arraylistEnum As IEnumerator = mainFrm.ToolStripComboBox1.Items.GetEnumerator
            Dim listText As String = Me.Url.OriginalString
            Dim textMatched As Boolean
            Do While arraylistEnum.MoveNext
                Dim listBoxItem = CStr(arraylistEnum.Current)
                If listText = listBoxItem Then textMatched = True
            Loop
            ' The address box shows the new address even when it was already listed.
            mainFrm.ToolStripComboBox1.Text = listText

            If Not textMatched Then
                ' Inserted at index 0, so the newest address sits at the top of the dropdown.
                mainFrm.ToolStripComboBox1.Items.Insert(0, frmMain.ToolStripComboBox1.Text)
                Dim browserhistory As New INIReader(Directory.GetCurrentDirectory & "\browserhistory.ini")
                Dim iTotal As Integer = browserhistory.ReadInteger("TotalURLs", "Total", 1)
                If iTotal = 20 Then
                    browserhistory.Write("TotalURLs", "Total", 1)
                    iTotal = 1
                End If
                browserhistory.Write("History", "URL" & iTotal, Me.Url.OriginalString)
                browserhistory.Write("TotalURLs", "Total", iTotal + 1)
            End If
            mainFrm.RefreshNavigationButtons()

        End Sub
        ''' <summary>
        ''' Enables both stop controls as soon as any navigation starts.
        ''' </summary>
        Private Sub CustomBrowser_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles Me.Navigating
            mainFrm.bStop.Enabled = True
            mainFrm.StopToolStripMenuItem.Enabled = True
        End Sub
        Private Sub CustomBrowser_StatusTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.StatusTextChanged
        End Sub
    End Class
#End Region

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub
End Class
