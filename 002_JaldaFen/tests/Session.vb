Imports System.IO
Imports System.Threading
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinTabControl

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A test's run of the program: a temporary current folder holding a copy of the shipped data,
''' no saved settings, and the window work on a thread of its own, where frmMain is the default
''' instance as in the program.
''' </summary>
Public Class Session
    Implements IDisposable
    Public Const RuntimeKey As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Unreal Technology\Installed Apps\UE2Runtime"
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "jaldafen-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_sOldFolder As String = Directory.GetCurrentDirectory()
    Private ReadOnly m_oldRuntime As Object = Microsoft.Win32.Registry.GetValue(RuntimeKey, "Folder", Nothing)

    Public Sub New()
        Dim sShipped As String = AppDomain.CurrentDomain.BaseDirectory
        For Each sFile As String In Directory.GetFiles(sShipped, "*", SearchOption.AllDirectories)
            Dim sName As String = sFile.Substring(sShipped.Length).TrimStart(Path.DirectorySeparatorChar)
            If sName.EndsWith(".png") OrElse sName.EndsWith(".gif") OrElse sName.EndsWith(".ini") OrElse sName.Contains(Path.DirectorySeparatorChar) Then
                Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Folder, sName)))
                File.Copy(sFile, Path.Combine(Folder, sName))
            End If
        Next
        Directory.SetCurrentDirectory(Folder)
        Try
            DeleteSetting("JaldaFen")
        Catch ex As ArgumentException
        End Try
        SetRuntime(Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.SetCurrentDirectory(m_sOldFolder)
        SetRuntime(m_oldRuntime)
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>Points the runtime's install folder at sFolder, or removes it for Nothing.</summary>
    Public Shared Sub SetRuntime(ByVal sFolder As Object)
        If sFolder IsNot Nothing Then
            Microsoft.Win32.Registry.SetValue(RuntimeKey, "Folder", sFolder)
        Else
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(RuntimeKey.Substring(19), True)
                key?.DeleteValue("Folder", False)
            End Using
        End If
    End Sub

    ''' <summary>Runs body on a new STA thread and passes on what it throws.</summary>
    Public Shared Sub OnUiThread(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Thread(Sub()
                                     Try
                                         body()
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    ''' <summary>Shows the program's main form as My.Application does, so that it loads.</summary>
    Public Shared Function Start() As frmMain
        Dim main As frmMain = JaldaFen.My.MyProject.Forms.frmMain
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>
    ''' Runs action while closing each message box that it opens, and each other dialog unless
    ''' onDialog answers it (a dialog still open after that is closed); returns the captions and
    ''' texts of the message boxes.
    ''' </summary>
    Public Shared Function Answering(ByVal action As Action, Optional ByVal onDialog As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If Not open.Modal Then
                                       ElseIf open.GetType().Name = "MessageBoxForm" Then
                                           seen.Add(open.Text & ": " & String.Join(" ", open.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) f.GetValue(open))))
                                           open.Close()
                                       ElseIf onDialog IsNot Nothing AndAlso answered.Add(open) Then
                                           onDialog(open)
                                       Else
                                           open.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        action()
        Application.DoEvents()
        timer.Stop()
        timer.Dispose()
        Return seen
    End Function

    ''' <summary>The caption of the one message box in messages.</summary>
    Public Shared Function Caption(ByVal messages As List(Of String)) As String
        Return messages.Single().Split(":"c)(0)
    End Function

    Public Shared Function Find(Of T As Control)(ByVal parent As Control) As T
        For Each child As Control In parent.Controls
            If TypeOf child Is T Then Return CType(child, T)
            Dim found As T = Find(Of T)(child)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Public Shared Function Bar(ByVal main As frmMain) As UltraExplorerBar
        Return Find(Of UltraExplorerBar)(main)
    End Function

    Public Shared Function Tabs(ByVal main As frmMain) As UltraTabControl
        Return Find(Of UltraTabControl)(main)
    End Function

    ''' <summary>Clicks the explorer bar's header or item button with this text.</summary>
    Public Shared Sub ClickBar(ByVal main As frmMain, ByVal sText As String)
        Bar(main).Controls.Cast(Of Control).OfType(Of Button).Single(Function(b) b.Text = sText).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>The close buttons in the tab control's header row.</summary>
    Public Shared Function CloseButtons(ByVal main As frmMain) As Button()
        Return Find(Of FlowLayoutPanel)(Tabs(main)).Controls.OfType(Of Button).Where(Function(b) b.Text = "x").ToArray()
    End Function
End Class
