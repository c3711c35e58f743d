''' <summary>
''' The options dialog. The program has no options yet, so the form is empty.
''' </summary>
Public Class OptionsBox
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Options"
    End Sub
End Class
