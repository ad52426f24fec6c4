<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintPreview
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
        Me.ppcAnteprima = New System.Windows.Forms.PrintPreviewControl()
        Me.pnlComandi = New System.Windows.Forms.Panel()
        Me.cmdStampa = New Janus.Windows.EditControls.UIButton()
        Me.pnlComandi.SuspendLayout()
        Me.SuspendLayout()
        '
        'ppcAnteprima
        '
        Me.ppcAnteprima.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppcAnteprima.Name = "ppcAnteprima"
        Me.ppcAnteprima.TabIndex = 1
        '
        'pnlComandi
        '
        Me.pnlComandi.Controls.Add(Me.cmdStampa)
        Me.pnlComandi.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlComandi.Name = "pnlComandi"
        Me.pnlComandi.Size = New System.Drawing.Size(800, 35)
        Me.pnlComandi.TabIndex = 0
        '
        'cmdStampa
        '
        Me.cmdStampa.Location = New System.Drawing.Point(6, 6)
        Me.cmdStampa.Name = "cmdStampa"
        Me.cmdStampa.Size = New System.Drawing.Size(75, 23)
        Me.cmdStampa.TabIndex = 0
        Me.cmdStampa.Text = "Stampa"
        Me.cmdStampa.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'frmPrintPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.ppcAnteprima)
        Me.Controls.Add(Me.pnlComandi)
        Me.Name = "frmPrintPreview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Anteprima di stampa"
        Me.pnlComandi.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ppcAnteprima As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents pnlComandi As System.Windows.Forms.Panel
    Friend WithEvents cmdStampa As Janus.Windows.EditControls.UIButton
End Class
