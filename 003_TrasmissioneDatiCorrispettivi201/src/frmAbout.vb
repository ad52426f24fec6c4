''' <summary>
''' Shows the running program's version as the release label when the window loads.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblRelease.Text = "Rel.: " & Application.ProductVersion
    End Sub

End Class
