''' <summary>
''' Shows the program's title and version, and closes on Escape through the escapeKeyListener it
''' holds.
''' </summary>
Public Class frmAbout
    Dim esc As New escapeKeyListener(Me, True)

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblTitle.Text = My.Application.Info.Title
        lblVersion.Text = String.Format("Version {0}", My.Application.Info.Version)
    End Sub
End Class
