''' <summary>
''' Anteprima di stampa di un documento, dalla quale si può stampare.
''' </summary>
Public Class frmPrintPreview
    Inherits System.Windows.Forms.PrintPreviewDialog

    Public Overloads Sub Show(ByVal Documento As System.Drawing.Printing.PrintDocument, ByVal Proprietario As IWin32Window, ByVal Titolo As String)
        Me.Document = Documento
        Me.Text = Titolo
        Me.WindowState = FormWindowState.Maximized
        MyBase.Show(Proprietario)
    End Sub

End Class
