Imports System.IO
Imports System.Net
Imports Infragistics.Win.UltraWinExplorerBar

Public Class SetupTests
    Inherits Session

    <Fact>
    Public Sub TheNextStartRestoresTheSavedWindowBarsAndOpenGroups()
        OnUiThread(Sub()
                       Dim main As frmMain = Start()
                       ' Bounds, splitter width, the two toggled bars and the expanded group are
                       ' changed here. The second start, on a new thread, must read them back
                       ' after the close.
                       main.SetBounds(30, 40, 900, 600)
                       Find(Of SplitContainer)(main).SplitterDistance = 300
                       main.AddressBarToolStripMenuItem.PerformClick()
                       main.NavigationBarToolStripMenuItem.PerformClick()
                       ' Clicking a group header expands it, so at the next start only the second
                       ' of the two groups is open.
                       ClickBar(main, "Escape and Rescue")
                       main.Close()
                   End Sub)
        OnUiThread(Sub()
                       Dim main As frmMain = Start()
                       Assert.Equal(New Drawing.Rectangle(30, 40, 900, 600), main.Bounds)
                       Assert.Equal(300, Find(Of SplitContainer)(main).SplitterDistance)
                       ' Both bars end up the opposite of their defaults: the address bar is shown
                       ' and the navigation bar hidden.
                       Assert.Equal({True, False}, {main.ToolStrip1.Visible, main.ToolStrip2.Visible})
                       Assert.Equal({False, True}, Bar(main).Groups.Cast(Of UltraExplorerBarGroup).Select(Function(g) g.Expanded))
                       main.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheHistoryFillsTheAddressDropDownHighestNumberFirstUpToTheFirstGap()
        ' URL4 is missing, so URL5 is never listed. The drop-down stops at the first gap and puts
        ' the highest number first.
        File.WriteAllText("browserhistory.ini", "[History]" & vbNewLine & "URL1=a.htm" & vbNewLine & "URL2=b.htm" & vbNewLine & "URL3=c.htm" & vbNewLine & "URL5=e.htm" & vbNewLine)
        OnUiThread(Sub()
                       Dim main As frmMain = Start()
                       Assert.Equal({"c.htm", "b.htm", "a.htm"}, main.ToolStripComboBox1.Items.Cast(Of String))
                       main.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub AnOnlineSetupFileIsDownloadedAndUsedAsWrittenOrTheLocalFileWhenItCantBeRead()
        Dim sOnline As String = "[Home Page]" & vbNewLine & "URL=http://127.0.0.1/home.htm" & vbNewLine & vbNewLine &
            "[Online Exercise]" & vbNewLine & "Title=Online" & vbNewLine & "Icon=group.png" & vbNewLine & "URL1=http://127.0.0.1/one.htm" & vbNewLine
        ' Port 0 lets the system pick a free port. The listener is stopped at once so that
        ' HttpListener can take that port.
        Dim port As New Sockets.TcpListener(IPAddress.Loopback, 0)
        port.Start()
        Dim sUrl As String = "http://127.0.0.1:" & CType(port.LocalEndpoint, IPEndPoint).Port & "/setup.ini"
        port.Stop()
        Using server As New HttpListener
            server.Prefixes.Add(sUrl.Replace("setup.ini", ""))
            server.Start()
            ' Only one request is answered, with the online setup text, so only the first start
            ' can download it.
            server.BeginGetContext(Sub(result)
                                       Dim context As HttpListenerContext = server.EndGetContext(result)
                                       Dim body As Byte() = Text.Encoding.UTF8.GetBytes(sOnline)
                                       context.Response.OutputStream.Write(body, 0, body.Length)
                                       context.Response.Close()
                                   End Sub, Nothing)
            ' The selection file points the program at the online setup at this address.
            File.WriteAllText("setupfileselection.ini", "[SetupFile]" & vbNewLine & "type=online" & vbNewLine & "location=" & sUrl & vbNewLine)
            OnUiThread(Sub()
                           Dim main As frmMain = Nothing
                           ' No message box appears when the download succeeds.
                           Assert.Empty(Answering(Sub() main = Start()))
                           Dim group As UltraExplorerBarGroup = Bar(main).Groups(0)
                           ' Only the online file's one exercise group is built, expanded, and its
                           ' item tag joins URL, icon, tab type, empty id and refresh flag with
                           ' "^".
                           Assert.Equal(1, Bar(main).Groups.Count)
                           Assert.True(group.Expanded)
                           Assert.Equal("http://127.0.0.1/one.htm^icon^group.png^tabtype^normal^id^^allowrefresh^true", group.Items("URL1").Tag)
                           main.Close()
                       End Sub)
            ' The downloaded text is stored as written in onlinetraining, with one extra line
            ' break at the end.
            Assert.Equal(sOnline & vbNewLine, File.ReadAllText(Path.Combine("onlinetraining", "exercisesonline.ini")))
        End Using
        ' The server is closed by now, so the download fails: a message box reports it and the two
        ' groups of the local setup are built instead.
        OnUiThread(Sub()
                       Dim main As frmMain = Nothing
                       Dim messages As List(Of String) = Answering(Sub() main = Start())
                       Assert.Contains("No online setup file found - using local setup files...", messages.Single())
                       Assert.Equal(2, Bar(main).Groups.Count)
                       main.Close()
                   End Sub)
    End Sub
End Class
