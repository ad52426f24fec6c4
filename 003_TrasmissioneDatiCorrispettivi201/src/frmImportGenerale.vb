''' <summary>
''' Opens the shared frmImportaFile dialog in one of two modes, XML or CSV, by setting its caption
''' and choosing which labels and link are visible before showing it modally. Each handler disposes
''' the dialog after ShowDialog returns, because a form shown modally is not disposed when it
''' closes.
''' </summary>
Public Class frmImportGenerale

    Private Sub txtImportCEE_Click(sender As Object, e As EventArgs) Handles txtImportCEE.Click
        Dim form As New frmImportaFile
        form.Text = "Importa modello da file XML (Ministeriale)"
        form.lblImportaCSV.Visible = False
        form.LinklblCSV.Visible = False
        form.lblImportaXML.Visible = True
        form.ShowDialog()
        form.Dispose()

    End Sub

    Private Sub cmdCSV_Click(sender As Object, e As EventArgs) Handles cmdCSV.Click
        Dim form As New frmImportaFile
        form.Text = "Importa modello da file CSV"
        form.lblImportaCSV.Visible = True
        form.LinklblCSV.Visible = True
        form.lblImportaXML.Visible = False
        form.ShowDialog()
        form.Dispose()
    End Sub
End Class
