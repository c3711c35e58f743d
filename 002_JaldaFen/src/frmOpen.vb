''' <summary>
''' Collects an address, either typed, picked from the list that frmMain.fillAddresses supplies on
''' load, or chosen through a file browser, and passes it to frmMain.Navigate when OK is pressed; OK
''' is disabled whenever the box is empty.
''' </summary>
Public Class frmOpen


    Private Sub formOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Items.AddRange(frmMain.fillAddresses)
    End Sub

    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click
        ' Navigate receives the box text as it stands, which may be a typed address or a local
        ' file path set by Browse.
        frmMain.Navigate(ComboBox1.Text)
        Me.Close()
    End Sub

    Private Sub ComboBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.TextChanged
        If ComboBox1.Text = "" Then bOk.Enabled = False Else bOk.Enabled = True
    End Sub

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        Me.Close()
    End Sub

    Private Sub bBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bBrowse.Click

        Dim OpenFileDlg As New OpenFileDialog
        With OpenFileDlg
            .Title = "NORBETOR Mining Training"
            .InitialDirectory = "C:\"
            .Filter = "HTML files (*.html, *.htm)|*.htm; *.html|" & _
                      "Text Files (*.txt)|*.txt|" & _
                      "GIF files (*.gif)|*.gif|JPEG files (*.jpg)|*.jpg|" & _
                      "All files (*.*)|*.*"
            ' FilterIndex counts from 1, so the HTML filter is selected first.
            .FilterIndex = 1
            .CheckFileExists = True
            .CheckPathExists = True
            .ValidateNames = True
            .ShowDialog(Me)
        End With

        ' A cancelled dialog leaves FileName empty, so the box keeps its earlier text.
        If OpenFileDlg.FileName <> "" Then
            ComboBox1.Text = OpenFileDlg.FileName
        End If

    End Sub

    Private Sub lInstructions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lInstructions.Click

    End Sub
   
End Class
