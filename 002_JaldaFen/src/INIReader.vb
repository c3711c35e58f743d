Imports System.IO

''' <summary>
''' Reads and writes an INI file: [Section] lines, each followed by its key=value lines. Section
''' and key names match in any case; lines starting with ";" are comments.
''' </summary>
Public Class INIReader
    Private ReadOnly m_sPath As String

    Public Sub New(ByVal sPath As String)
        m_sPath = sPath
    End Sub

    ''' <summary>Returns the value, trimmed, or sDefault for a missing file, section or key.</summary>
    Public Function ReadString(ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String) As String
        Dim lines As List(Of String) = ReadLines()
        Dim iLine As Integer = FindKey(lines, sSection, sKey)
        If iLine < 0 Then Return sDefault
        Return lines(iLine).Substring(lines(iLine).IndexOf("="c) + 1).Trim
    End Function

    ''' <summary>Returns the value as a number, or iDefault when it is missing or not a number.</summary>
    Public Function ReadInteger(ByVal sSection As String, ByVal sKey As String, ByVal iDefault As Integer) As Integer
        Dim iValue As Integer
        If Integer.TryParse(ReadString(sSection, sKey, ""), iValue) Then Return iValue
        Return iDefault
    End Function

    ''' <summary>
    ''' Sets the key, creating the file, section or key as needed; every other line is kept.
    ''' </summary>
    Public Sub Write(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String)
        Dim lines As List(Of String) = ReadLines()
        Dim iLine As Integer = FindKey(lines, sSection, sKey)
        If iLine >= 0 Then
            lines(iLine) = sKey & "=" & sValue
        Else
            Dim iSection As Integer = lines.FindIndex(Function(l) String.Equals(SectionName(l), sSection, StringComparison.OrdinalIgnoreCase))
            If iSection < 0 Then
                lines.Add("[" & sSection & "]")
                lines.Add(sKey & "=" & sValue)
            Else
                ' The new key goes after the section's last non-blank line.
                Dim iEnd As Integer = iSection + 1
                Do While iEnd < lines.Count AndAlso SectionName(lines(iEnd)) Is Nothing
                    iEnd += 1
                Loop
                Do While iEnd > iSection + 1 AndAlso lines(iEnd - 1).Trim = ""
                    iEnd -= 1
                Loop
                lines.Insert(iEnd, sKey & "=" & sValue)
            End If
        End If
        File.WriteAllLines(m_sPath, lines)
    End Sub

    Public Sub Write(ByVal sSection As String, ByVal sKey As String, ByVal iValue As Integer)
        Write(sSection, sKey, iValue.ToString)
    End Sub

    ''' <summary>The names of the sections, in file order.</summary>
    Public Function GetSectionNames() As ArrayList
        Dim names As New ArrayList
        For Each sLine As String In ReadLines()
            If SectionName(sLine) IsNot Nothing Then names.Add(SectionName(sLine))
        Next
        Return names
    End Function

    Private Function ReadLines() As List(Of String)
        If Not File.Exists(m_sPath) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(m_sPath))
    End Function

    ''' <summary>The name between the brackets of a [Section] line, else Nothing.</summary>
    Private Shared Function SectionName(ByVal sLine As String) As String
        sLine = sLine.Trim
        If sLine.StartsWith("[") AndAlso sLine.EndsWith("]") Then Return sLine.Substring(1, sLine.Length - 2).Trim
        Return Nothing
    End Function

    ''' <summary>The index of the key's line within the section, or -1.</summary>
    Private Shared Function FindKey(ByVal lines As List(Of String), ByVal sSection As String, ByVal sKey As String) As Integer
        Dim bInSection As Boolean = False
        For i As Integer = 0 To lines.Count - 1
            Dim sName As String = SectionName(lines(i))
            If sName IsNot Nothing Then
                bInSection = String.Equals(sName, sSection, StringComparison.OrdinalIgnoreCase)
            ElseIf bInSection AndAlso Not lines(i).TrimStart.StartsWith(";") AndAlso lines(i).Contains("=") Then
                If String.Equals(lines(i).Substring(0, lines(i).IndexOf("="c)).Trim, sKey, StringComparison.OrdinalIgnoreCase) Then Return i
            End If
        Next
        Return -1
    End Function
End Class
