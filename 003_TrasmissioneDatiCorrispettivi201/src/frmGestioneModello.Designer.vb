<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGestioneModello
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
        Dim grdComunicazioni_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.lblElenco = New System.Windows.Forms.Label()
        Me.grdComunicazioni = New Janus.Windows.GridEX.GridEX()
        Me.cmdApri = New Janus.Windows.EditControls.UIButton()
        Me.cmdImporta = New Janus.Windows.EditControls.UIButton()
        Me.lblNuova = New System.Windows.Forms.Label()
        Me.cmbPeriodo = New Janus.Windows.EditControls.UIComboBox()
        Me.cmdNuova = New Janus.Windows.EditControls.UIButton()
        CType(Me.grdComunicazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblElenco
        '
        Me.lblElenco.AutoSize = True
        Me.lblElenco.Location = New System.Drawing.Point(12, 12)
        Me.lblElenco.Name = "lblElenco"
        Me.lblElenco.Text = "Comunicazioni dell'azienda (doppio clic per aprire):"
        '
        'grdComunicazioni
        '
        Me.grdComunicazioni.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.grdComunicazioni.AlternatingColors = True
        Me.grdComunicazioni.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComunicazioni.BoundMode = Janus.Windows.GridEX.BoundMode.Unbound
        Me.grdComunicazioni.ColumnAutoResize = True
        grdComunicazioni_DesignTimeLayout.LayoutString = "IDCOMUNICAZIONE;Nr.;40;" & Global.Microsoft.VisualBasic.ChrW(10) & "periodo;Periodo;120;" & Global.Microsoft.VisualBasic.ChrW(10) & "DataCreazione;Creata il;90;d" & Global.Microsoft.VisualBasic.ChrW(10) & "INVIATO;Inviata;50;V" & Global.Microsoft.VisualBasic.ChrW(10) & "errori;Anomalie;50;V;S"
        Me.grdComunicazioni.DesignTimeLayout = grdComunicazioni_DesignTimeLayout
        Me.grdComunicazioni.Location = New System.Drawing.Point(12, 32)
        Me.grdComunicazioni.Name = "grdComunicazioni"
        Me.grdComunicazioni.Size = New System.Drawing.Size(560, 270)
        Me.grdComunicazioni.TabIndex = 0
        Me.grdComunicazioni.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'cmdApri
        '
        Me.cmdApri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdApri.Location = New System.Drawing.Point(432, 308)
        Me.cmdApri.Name = "cmdApri"
        Me.cmdApri.Size = New System.Drawing.Size(140, 25)
        Me.cmdApri.TabIndex = 1
        Me.cmdApri.Text = "Apri comunicazione"
        Me.cmdApri.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdImporta
        '
        Me.cmdImporta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdImporta.Location = New System.Drawing.Point(12, 308)
        Me.cmdImporta.Name = "cmdImporta"
        Me.cmdImporta.Size = New System.Drawing.Size(140, 25)
        Me.cmdImporta.TabIndex = 2
        Me.cmdImporta.Text = "Importazione..."
        Me.cmdImporta.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lblNuova
        '
        Me.lblNuova.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNuova.AutoSize = True
        Me.lblNuova.Location = New System.Drawing.Point(12, 352)
        Me.lblNuova.Name = "lblNuova"
        Me.lblNuova.Text = "Nuova comunicazione per il periodo:"
        '
        'cmbPeriodo
        '
        Me.cmbPeriodo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbPeriodo.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.cmbPeriodo.Location = New System.Drawing.Point(200, 348)
        Me.cmbPeriodo.Name = "cmbPeriodo"
        Me.cmbPeriodo.Size = New System.Drawing.Size(150, 20)
        Me.cmbPeriodo.TabIndex = 3
        Me.cmbPeriodo.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdNuova
        '
        Me.cmdNuova.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNuova.Location = New System.Drawing.Point(360, 346)
        Me.cmdNuova.Name = "cmdNuova"
        Me.cmdNuova.Size = New System.Drawing.Size(80, 25)
        Me.cmdNuova.TabIndex = 4
        Me.cmdNuova.Text = "Nuova"
        Me.cmdNuova.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'frmGestioneModello
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 384)
        Me.Controls.Add(Me.lblElenco)
        Me.Controls.Add(Me.grdComunicazioni)
        Me.Controls.Add(Me.cmdApri)
        Me.Controls.Add(Me.cmdImporta)
        Me.Controls.Add(Me.lblNuova)
        Me.Controls.Add(Me.cmbPeriodo)
        Me.Controls.Add(Me.cmdNuova)
        Me.Name = "frmGestioneModello"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trasmissione Dati Corrispettivi - scelta comunicazione"
        CType(Me.grdComunicazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblElenco As System.Windows.Forms.Label
    Friend WithEvents grdComunicazioni As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmdApri As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdImporta As Janus.Windows.EditControls.UIButton
    Friend WithEvents lblNuova As System.Windows.Forms.Label
    Friend WithEvents cmbPeriodo As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents cmdNuova As Janus.Windows.EditControls.UIButton
End Class
