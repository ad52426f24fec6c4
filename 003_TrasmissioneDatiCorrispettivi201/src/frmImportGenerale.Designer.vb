<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportGenerale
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportGenerale))
        Me.cmdCSV = New Janus.Windows.EditControls.UIButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtImportCEE = New Janus.Windows.EditControls.UIButton()
        Me.SuspendLayout()
        '
        'cmdCSV
        '
        Me.cmdCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCSV.Image = CType(resources.GetObject("cmdCSV.Image"), System.Drawing.Image)
        Me.cmdCSV.Location = New System.Drawing.Point(12, 60)
        Me.cmdCSV.Name = "cmdCSV"
        Me.cmdCSV.Size = New System.Drawing.Size(261, 53)
        Me.cmdCSV.TabIndex = 16
        Me.cmdCSV.Text = "Importa da file CSV (Excel)"
        Me.cmdCSV.ToolTipText = "Importa da file CSV (Excel)"
        Me.cmdCSV.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(68, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 20)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Che cosa vuoi fare?"
        '
        'txtImportCEE
        '
        Me.txtImportCEE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImportCEE.Image = CType(resources.GetObject("txtImportCEE.Image"), System.Drawing.Image)
        Me.txtImportCEE.Location = New System.Drawing.Point(12, 119)
        Me.txtImportCEE.Name = "txtImportCEE"
        Me.txtImportCEE.Size = New System.Drawing.Size(261, 54)
        Me.txtImportCEE.TabIndex = 18
        Me.txtImportCEE.Text = "Importa da File XML"
        Me.txtImportCEE.ToolTipText = "Importa comunicazione da File XML"
        Me.txtImportCEE.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'frmImportGenerale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(290, 193)
        Me.Controls.Add(Me.txtImportCEE)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCSV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmImportGenerale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importazione"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCSV As Janus.Windows.EditControls.UIButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtImportCEE As Janus.Windows.EditControls.UIButton
End Class
