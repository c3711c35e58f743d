Imports System.IO

''' <summary>
''' Each test gets a new instance, so m_sFile names a fresh temporary file for every test, and
''' Dispose removes it afterwards.
''' </summary>
Public Class INIReaderTests
    Implements IDisposable
    ''' <summary>
    ''' The file is only named here, not created, so a test can first read from a file that does not
    ''' exist.
    ''' </summary>
    Private ReadOnly m_sFile As String = Path.Combine(Path.GetTempPath(), "jaldafen-" & Guid.NewGuid().ToString("N") & ".ini")

    Public Sub Dispose() Implements IDisposable.Dispose
        ' File.Delete does nothing when the test never wrote the file.
        File.Delete(m_sFile)
    End Sub

    <Fact>
    Public Sub MissingFileSectionOrKeyGivesTheDefault()
        Dim ini As New INIReader(m_sFile)
        Assert.Equal("none", ini.ReadString("History", "URL1", "none"))
        ' Spaces around "URL1" and "a.htm" show that key and value are both trimmed. The ";" line
        ' is a comment, so URL2 is not found. "Empty=" gives the empty string, not the default.
        File.WriteAllText(m_sFile, "[History]" & vbNewLine & "URL1 = a.htm " & vbNewLine & "; URL2=comment" & vbNewLine & "Empty=" & vbNewLine)
        Assert.Equal("a.htm", ini.ReadString("history", "url1", "none"))
        Assert.Equal("none", ini.ReadString("History", "URL2", "none"))
        Assert.Equal("", ini.ReadString("History", "Empty", "none"))
        ' FindKey only matches keys inside the named section, so URL1 under another section is not
        ' found.
        Assert.Equal("none", ini.ReadString("Other", "URL1", "none"))
    End Sub

    <Fact>
    Public Sub ReadIntegerGivesTheDefaultForAMissingOrNonNumericValue()
        File.WriteAllText(m_sFile, "[TotalURLs]" & vbNewLine & "Total=12" & vbNewLine & "Bad=x" & vbNewLine)
        Dim ini As New INIReader(m_sFile)
        Assert.Equal(12, ini.ReadInteger("TotalURLs", "Total", 1))
        ' "x" fails Integer.TryParse, so the default comes back, the same as for the missing key
        ' "None".
        Assert.Equal(1, ini.ReadInteger("TotalURLs", "Bad", 1))
        Assert.Equal(1, ini.ReadInteger("TotalURLs", "None", 1))
    End Sub

    <Fact>
    Public Sub WriteCreatesTheFileSectionAndKeyAndKeepsTheRest()
        Dim ini As New INIReader(m_sFile)
        ini.Write("History", "URL1", "a.htm")
        ini.Write("TotalURLs", "Total", 2)
        ini.Write("History", "URL2", "b.htm")
        ini.Write("History", "url1", "c.htm")
        ' Trace: the first write creates [History] with URL1, and the second appends [TotalURLs].
        ' The third inserts URL2 after History's last non-blank line, ahead of [TotalURLs]. The
        ' fourth finds URL1 in any case and rewrites the line with the caller's spelling "url1".
        Assert.Equal({"[History]", "url1=c.htm", "URL2=b.htm", "[TotalURLs]", "Total=2"}, File.ReadAllLines(m_sFile))
    End Sub

    <Fact>
    Public Sub GetSectionNamesListsTheSectionsInFileOrder()
        File.WriteAllText(m_sFile, "[Home Page]" & vbNewLine & "URL=x" & vbNewLine & " [Ground Exercise] " & vbNewLine & "[Escape Exercise]" & vbNewLine)
        Assert.Equal({"Home Page", "Ground Exercise", "Escape Exercise"}, New INIReader(m_sFile).GetSectionNames().Cast(Of String))
    End Sub
End Class
