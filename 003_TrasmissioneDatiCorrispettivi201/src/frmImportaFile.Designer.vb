<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaFile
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaFile))
        Me.lblImportaXML = New System.Windows.Forms.Label()
        Me.lblImportaCSV = New System.Windows.Forms.Label()
        Me.LinklblCSV = New System.Windows.Forms.LinkLabel()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'lblImportaXML
        '
        Me.lblImportaXML.Location = New System.Drawing.Point(12, 9)
        Me.lblImportaXML.Name = "lblImportaXML"
        Me.lblImportaXML.Size = New System.Drawing.Size(361, 67)
        Me.lblImportaXML.TabIndex = 10
        Me.lblImportaXML.Text = resources.GetString("lblImportaXML.Text")
        '
        'lblImportaCSV
        '
        Me.lblImportaCSV.Location = New System.Drawing.Point(12, 9)
        Me.lblImportaCSV.Name = "lblImportaCSV"
        Me.lblImportaCSV.Size = New System.Drawing.Size(361, 67)
        Me.lblImportaCSV.TabIndex = 10
        Me.lblImportaCSV.Text = "N.B." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "La procedura per importare un file CSV (Excel) si tr" & _
    "ova all'interno della comunicazione. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Creare prima l'azienda, entrare nella comunicaz" & _
    "ione e accedere al menù ""Importa dati""."
        '
        'LinklblCSV
        '
        Me.LinklblCSV.AutoSize = True
        Me.LinklblCSV.Location = New System.Drawing.Point(47, 85)
        Me.LinklblCSV.Name = "LinklblCSV"
        Me.LinklblCSV.Size = New System.Drawing.Size(260, 13)
        Me.LinklblCSV.TabIndex = 3
        Me.LinklblCSV.TabStop = True
        Me.LinklblCSV.Text = "Clicca qui per maggiori informazioni su import da Excel"
        '
        'frmImportaFile
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(385, 120)
        Me.Controls.Add(Me.lblImportaCSV)
        Me.Controls.Add(Me.LinklblCSV)
        Me.Controls.Add(Me.lblImportaXML)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportaFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importa modello da file CSV"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LinklblCSV As System.Windows.Forms.LinkLabel
    Friend WithEvents lblImportaCSV As System.Windows.Forms.Label
    Friend WithEvents lblImportaXML As System.Windows.Forms.Label
End Class
