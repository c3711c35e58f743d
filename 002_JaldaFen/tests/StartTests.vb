Imports System.IO
Imports Infragistics.Win.UltraWinExplorerBar

Public Class StartTests
    Inherits Session

    <Fact>
    Public Sub TheStartBuildsTheExplorerBarFromTheSetupFileAndOpensTheHomeTab()
        ' Registering the session folder as the runtime's install folder keeps the VR entry in the
        ' bar.
        SetRuntime(Folder)
        OnUiThread(Sub()
                       Dim main As frmMain = Nothing
                       ' Answering collects any message box shown during start; none is expected
                       ' here.
                       Dim messages As List(Of String) = Answering(Sub() main = Start())
                       Assert.Empty(messages)
                       Dim groups As List(Of UltraExplorerBarGroup) = Bar(main).Groups.Cast(Of UltraExplorerBarGroup).ToList()
                       Assert.Equal({"Ground Control", "Escape and Rescue"}, groups.Select(Function(g) g.Key))
                       ' With no saved settings, every group starts collapsed.
                       Assert.All(groups, Sub(g) Assert.False(g.Expanded))
                       ' Expected tags join the current folder and a trailing separator to the
                       ' setup file's backslash-written relative paths.
                       Dim sPath As String = Folder & Path.DirectorySeparatorChar
                       Dim items As UltraExplorerBarItem() = groups.SelectMany(Function(g) g.Items.Cast(Of UltraExplorerBarItem)).ToArray()
                       ' Item keys follow the setup file's entries in file order, the separator
                       ' SEP2 included.
                       Assert.Equal({"URL1", "SEP2", "URL3", "ESCAPE1", "UREX2"}, items.Select(Function(i) i.Key))
                       Assert.Equal(sPath & "onlinetraining\roof.htm^icon^tab.png^tabtype^locked^id^roof^allowrefresh^false", items(0).Tag)
                       Assert.Equal("Roof Bolting", items(0).Text)
                       Assert.Equal(ItemStyle.Separator, items(1).Settings.Style)
                       Assert.Equal(sPath & "onlinetraining\pillars.htm^icon^group.png^tabtype^normal^id^^allowrefresh^true", items(2).Tag)
                       Assert.Equal("escape^", items(3).Tag)
                       ' The VR tag carries the map folder and file name as separate "^" fields.
                       Assert.Equal("vr^maps/^Escape.map", items(4).Tag)
                       ' Start opens a single tab: the home page in a browser, marked as a normal
                       ' tab. Close Tab is disabled while that is the only tab.
                       Assert.Equal(1, Tabs(main).Tabs.Count)
                       Assert.IsType(Of frmMain.CustomBrowser)(Tabs(main).SelectedTab.Tag)
                       Assert.Equal("type^normal", Tabs(main).SelectedTab.Appearance.FontData.Tag)
                       Assert.False(main.CloseTabToolStripMenuItem.Enabled)
                       main.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub VREntriesAreLeftOutWhenTheRuntimeFolderIsNotInTheRegistry()
        OnUiThread(Sub()
                       Dim main As frmMain = Start()
                       ' The session removes the runtime's registry value, so only the escape
                       ' entry is left in its group.
                       Assert.Equal({"ESCAPE1"}, Bar(main).Groups("Escape and Rescue").Items.Cast(Of UltraExplorerBarItem).Select(Function(i) i.Key))
                       main.Close()
                   End Sub)
    End Sub
End Class

Public Class AboutTests
    Inherits Session

    <Fact>
    Public Sub HelpAboutShowsTheAssemblysValues()
        OnUiThread(Sub()
                       Dim main As frmMain = Start()
                       Dim shown As New List(Of String)
                       ' The About box is modal, so its labels are read inside onDialog, before
                       ' Answering closes it on a later tick.
                       Answering(Sub() main.AboutToolStripMenuItem.PerformClick(),
                                 Sub(dialog) shown.AddRange({dialog.Text, CType(dialog, AboutBox).LabelProductName.Text, CType(dialog, AboutBox).LabelVersion.Text, CType(dialog, AboutBox).LabelCompanyName.Text, CType(dialog, AboutBox).LabelCopyright.Text, CType(dialog, AboutBox).TextBoxDescription.Text}))
                       Assert.Equal({"About Fabrikam Mining Training", "Fabrikam Mining Training", "Version 1.0.0.0", "Fabrikam", "Copyright © Fabrikam", "A tabbed browser for the Fabrikam mining training exercises."}, shown)
                       main.Close()
                   End Sub)
    End Sub
End Class
