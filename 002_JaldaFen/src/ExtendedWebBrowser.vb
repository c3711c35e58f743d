' Subclasses WebBrowser so that four listed window message codes go to the default window
' procedure, bypassing the browser control's own handling.
Imports System.Windows.Forms

Public Class ExtendedWebBrowser
    Inherits WebBrowser
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case &H201, &H204, &H207, &H21
                MyBase.DefWndProc(m)
            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub
End Class
