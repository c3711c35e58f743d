''' <summary>
''' Fills an about dialog from the application's assembly info when it loads, and closes it on OK. A
''' hidden message shares state across two handlers: pressing K in the description box sets the Egg
''' flag, and a later double-click on the picture shows the message once and clears the flag. The K
''' press must come before each double-click.
''' </summary>
Public Class AboutBox

    ''' <summary>
    ''' Set by a K keypress and cleared after the message shows, so each K press allows the message
    ''' to show once.
    ''' </summary>
    Dim Egg As Boolean = False
    Dim x As Integer = 0

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        Dim applicationTitle As String
        ' An empty title falls back to the assembly name without its extension.
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", applicationTitle)
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub


    Private Sub PictureBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        If Egg = True Then
            MsgBox("More to come in later versions")
            Egg = False
        End If
    End Sub

    Private Sub TextBoxDescription_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxDescription.KeyDown
        ' KeyCode excludes modifiers, so Shift+K also sets the flag.
        If e.KeyCode = Windows.Forms.Keys.K Then
            Egg = True
        End If
    End Sub

    Private Sub TextBoxDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDescription.TextChanged

    End Sub
End Class
