''' <summary>
''' Import dialog whose caller sets which labels are visible; clicking the CSV link label passes a
''' fixed web address to ApriLink.
''' </summary>
Public Class frmImportaFile

    Private Sub cmdAnnulla_Click(sender As Object, e As EventArgs)


    End Sub

    Private Sub LinklblCSV_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinklblCSV.LinkClicked
        ApriLink("https://www.zallafen.it/prodotti/trasmissionedaticorrispettivi/filecsv.aspx")
    End Sub

End Class
