''' <summary>
''' Anteprima di stampa di un documento, dalla quale si può stampare sulla stampante predefinita.
''' </summary>
Public Class frmPrintPreview

    Public Overloads Sub Show(ByVal Documento As System.Drawing.Printing.PrintDocument, ByVal Proprietario As IWin32Window, ByVal Titolo As String)
        ppcAnteprima.Document = Documento
        Me.Text = Titolo
        Me.WindowState = FormWindowState.Maximized
        MyBase.Show(Proprietario)
    End Sub

    Private Sub cmdStampa_Click(sender As Object, e As EventArgs) Handles cmdStampa.Click
        ' L'anteprima lascia al documento il proprio controller: per stampare serve quello standard
        ppcAnteprima.Document.PrintController = New System.Drawing.Printing.StandardPrintController
        ppcAnteprima.Document.Print()
    End Sub

End Class
