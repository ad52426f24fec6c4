<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaCSV
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblP = New System.Windows.Forms.Label()
        Me.lblPeriodo = New System.Windows.Forms.Label()
        Me.lblSpiegazione = New System.Windows.Forms.Label()
        Me.cmdImporta = New Janus.Windows.EditControls.UIButton()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'lblP
        '
        Me.lblP.AutoSize = True
        Me.lblP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblP.Location = New System.Drawing.Point(12, 12)
        Me.lblP.Name = "lblP"
        Me.lblP.Text = "Periodo:"
        '
        'lblPeriodo
        '
        Me.lblPeriodo.AutoSize = True
        Me.lblPeriodo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodo.Location = New System.Drawing.Point(75, 12)
        Me.lblPeriodo.Name = "lblPeriodo"
        Me.lblPeriodo.Text = "Mese"
        '
        'lblSpiegazione
        '
        Me.lblSpiegazione.Location = New System.Drawing.Point(12, 35)
        Me.lblSpiegazione.Name = "lblSpiegazione"
        Me.lblSpiegazione.Size = New System.Drawing.Size(396, 70)
        Me.lblSpiegazione.Text = "Il file CSV (Excel) ha una riga di intestazione e poi un rigo per corrispettivo, con i campi separati da "";"":" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "data (gg/mm/aaaa);imponibile;imposta;aliquota;natura" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "I righi vengono aggiunti alla comunicazione aperta."
        '
        'cmdImporta
        '
        Me.cmdImporta.Location = New System.Drawing.Point(108, 112)
        Me.cmdImporta.Name = "cmdImporta"
        Me.cmdImporta.Size = New System.Drawing.Size(200, 30)
        Me.cmdImporta.TabIndex = 0
        Me.cmdImporta.Text = "Scegli il file CSV e importa"
        Me.cmdImporta.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Filter = "File CSV|*.csv"
        '
        'frmImportaCSV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(420, 154)
        Me.Controls.Add(Me.lblP)
        Me.Controls.Add(Me.lblPeriodo)
        Me.Controls.Add(Me.lblSpiegazione)
        Me.Controls.Add(Me.cmdImporta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportaCSV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Importa da file CSV (Excel)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblP As System.Windows.Forms.Label
    Friend WithEvents lblPeriodo As System.Windows.Forms.Label
    Friend WithEvents lblSpiegazione As System.Windows.Forms.Label
    Friend WithEvents cmdImporta As Janus.Windows.EditControls.UIButton
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
End Class
