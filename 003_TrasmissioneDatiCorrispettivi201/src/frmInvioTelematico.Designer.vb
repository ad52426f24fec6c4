<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvioTelematico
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
        Dim grdDaInviare_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.lblElenco = New System.Windows.Forms.Label()
        Me.grdDaInviare = New Janus.Windows.GridEX.GridEX()
        Me.cmdCreaFile = New Janus.Windows.EditControls.UIButton()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        CType(Me.grdDaInviare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblElenco
        '
        Me.lblElenco.AutoSize = True
        Me.lblElenco.Location = New System.Drawing.Point(12, 12)
        Me.lblElenco.Name = "lblElenco"
        Me.lblElenco.Text = "Comunicazioni non ancora inviate:"
        '
        'grdDaInviare
        '
        Me.grdDaInviare.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.grdDaInviare.AlternatingColors = True
        Me.grdDaInviare.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDaInviare.BoundMode = Janus.Windows.GridEX.BoundMode.Unbound
        Me.grdDaInviare.ColumnAutoResize = True
        grdDaInviare_DesignTimeLayout.LayoutString = "IDCOMUNICAZIONE;Nr.;40;" & Global.Microsoft.VisualBasic.ChrW(10) & "periodo;Periodo;120;" & Global.Microsoft.VisualBasic.ChrW(10) & "DataCreazione;Creata il;90;d" & Global.Microsoft.VisualBasic.ChrW(10) & "errori;Anomalie;50;V;S"
        Me.grdDaInviare.DesignTimeLayout = grdDaInviare_DesignTimeLayout
        Me.grdDaInviare.Location = New System.Drawing.Point(12, 32)
        Me.grdDaInviare.Name = "grdDaInviare"
        Me.grdDaInviare.Size = New System.Drawing.Size(460, 220)
        Me.grdDaInviare.TabIndex = 0
        Me.grdDaInviare.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'cmdCreaFile
        '
        Me.cmdCreaFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCreaFile.Location = New System.Drawing.Point(332, 258)
        Me.cmdCreaFile.Name = "cmdCreaFile"
        Me.cmdCreaFile.Size = New System.Drawing.Size(140, 25)
        Me.cmdCreaFile.TabIndex = 1
        Me.cmdCreaFile.Text = "Crea file XML"
        Me.cmdCreaFile.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.Filter = "File xml|*.xml"
        '
        'frmInvioTelematico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(484, 295)
        Me.Controls.Add(Me.lblElenco)
        Me.Controls.Add(Me.grdDaInviare)
        Me.Controls.Add(Me.cmdCreaFile)
        Me.Name = "frmInvioTelematico"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crea file XML da trasmettere"
        CType(Me.grdDaInviare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblElenco As System.Windows.Forms.Label
    Friend WithEvents grdDaInviare As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmdCreaFile As Janus.Windows.EditControls.UIButton
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
End Class
