<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModello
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModello))
        Dim rptcListaCorrispettivi_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim UiStatusBarPanel3 As Janus.Windows.UI.StatusBar.UIStatusBarPanel = New Janus.Windows.UI.StatusBar.UIStatusBarPanel()
        Dim UiStatusBarPanel4 As Janus.Windows.UI.StatusBar.UIStatusBarPanel = New Janus.Windows.UI.StatusBar.UIStatusBarPanel()
        Dim SuperTipSettings2 As Janus.Windows.Common.SuperTipSettings = New Janus.Windows.Common.SuperTipSettings()
        Me.smallImageListStandard = New System.Windows.Forms.ImageList(Me.components)
        Me.uiCommandManagerStandard = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.UiCommandBarMenu = New Janus.Windows.UI.CommandBars.UICommandBar()
        Me.File1 = New Janus.Windows.UI.CommandBars.UICommand("mFile")
        Me.UiCommand3 = New Janus.Windows.UI.CommandBars.UICommand("mImportaDati")
        Me.MenuAbout1 = New Janus.Windows.UI.CommandBars.UICommand("mMenuAbout")
        Me.UiCommandBarBottoni = New Janus.Windows.UI.CommandBars.UICommandBar()
        Me.cmdCambiaModello2 = New Janus.Windows.UI.CommandBars.UICommand("cmdCambiaModello")
        Me.Separator5 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.cmdSalva2 = New Janus.Windows.UI.CommandBars.UICommand("cmdSalva")
        Me.cmdInviaFile2 = New Janus.Windows.UI.CommandBars.UICommand("cmdInviaFile")
        Me.Separator6 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.cmdStampaElenco2 = New Janus.Windows.UI.CommandBars.UICommand("cmdStampaElenco")
        Me.Separator4 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Elimina2 = New Janus.Windows.UI.CommandBars.UICommand("mElimina")
        Me.mFile = New Janus.Windows.UI.CommandBars.UICommand("mFile")
        Me.cmdCambiaModello1 = New Janus.Windows.UI.CommandBars.UICommand("cmdCambiaModello")
        Me.Separator1 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.cmdSalva1 = New Janus.Windows.UI.CommandBars.UICommand("cmdSalva")
        Me.cmdInviaFile1 = New Janus.Windows.UI.CommandBars.UICommand("cmdInviaFile")
        Me.Separator7 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Elimina1 = New Janus.Windows.UI.CommandBars.UICommand("mElimina")
        Me.mMenuAbout = New Janus.Windows.UI.CommandBars.UICommand("mMenuAbout")
        Me.cmdInformazioniSu1 = New Janus.Windows.UI.CommandBars.UICommand("cmdInformazioniSu")
        Me.cmdSalva = New Janus.Windows.UI.CommandBars.UICommand("cmdSalva")
        Me.mElimina = New Janus.Windows.UI.CommandBars.UICommand("mElimina")
        Me.cmdEliminaElencoA1 = New Janus.Windows.UI.CommandBars.UICommand("cmdEliminaElenco")
        Me.Separator9 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.cmdElimina1 = New Janus.Windows.UI.CommandBars.UICommand("cmdElimina")
        Me.mImportaDati = New Janus.Windows.UI.CommandBars.UICommand("mImportaDati")
        Me.UiCommand5 = New Janus.Windows.UI.CommandBars.UICommand("cmdImportaCSV")
        Me.cmdImportaXML1 = New Janus.Windows.UI.CommandBars.UICommand("cmdImportaXML")
        Me.cmdElimina = New Janus.Windows.UI.CommandBars.UICommand("cmdElimina")
        Me.cmdEliminaElenco = New Janus.Windows.UI.CommandBars.UICommand("cmdEliminaElenco")
        Me.cmdCambiaModello = New Janus.Windows.UI.CommandBars.UICommand("cmdCambiaModello")
        Me.cmdInformazioniSu = New Janus.Windows.UI.CommandBars.UICommand("cmdInformazioniSu")
        Me.cmdInviaFile = New Janus.Windows.UI.CommandBars.UICommand("cmdInviaFile")
        Me.cmdStampaElenco = New Janus.Windows.UI.CommandBars.UICommand("cmdStampaElenco")
        Me.cmdImportaCSV = New Janus.Windows.UI.CommandBars.UICommand("cmdImportaCSV")
        Me.cmdStampaElencoConDettaglio = New Janus.Windows.UI.CommandBars.UICommand("cmdStampaElencoConDettaglio")
        Me.cmdModificaGiorno = New Janus.Windows.UI.CommandBars.UICommand("cmdModificaGiorno")
        Me.cmdEliminaGiorno = New Janus.Windows.UI.CommandBars.UICommand("cmdEliminaGiorno")
        Me.cmdImportaXML = New Janus.Windows.UI.CommandBars.UICommand("cmdImportaXML")
        Me.UiContextMenuLista = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.cmdModificaGiorno1 = New Janus.Windows.UI.CommandBars.UICommand("cmdModificaGiorno")
        Me.cmdEliminaGiorno1 = New Janus.Windows.UI.CommandBars.UICommand("cmdEliminaGiorno")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.rptcListaCorrispettivi = New Janus.Windows.GridEX.GridEX()
        Me.cmdInserisciFattura3 = New Janus.Windows.UI.CommandBars.UICommand("cmdInserisciGiorno")
        Me.cmdModificaFattura3 = New Janus.Windows.UI.CommandBars.UICommand("cmdModificaGiorno")
        Me.cmdEliminaFattura3 = New Janus.Windows.UI.CommandBars.UICommand("cmdEliminaGiorno")
        Me.cmdElimina3 = New Janus.Windows.UI.CommandBars.UICommand("cmdElimina")
        Me.lblPeriodo = New System.Windows.Forms.Label()
        Me.grpPeriodo = New Janus.Windows.EditControls.UIGroupBox()
        Me.cmdInsRigo = New Janus.Windows.EditControls.UIButton()
        Me.txtImponibile = New Janus.Windows.GridEX.EditControls.NumericEditBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cmbNatura = New Janus.Windows.EditControls.UIComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtImposta = New Janus.Windows.GridEX.EditControls.NumericEditBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtAliquota = New Janus.Windows.GridEX.EditControls.NumericEditBox()
        Me.dtpGiorno = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblP = New System.Windows.Forms.Label()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.stbPanelLeft = New Janus.Windows.Ribbon.LabelCommand()
        Me.LabelCommand1 = New Janus.Windows.Ribbon.LabelCommand()
        Me.JanusSuperTip = New Janus.Windows.Common.JanusSuperTip(Me.components)
        Me.stbModello = New Janus.Windows.UI.StatusBar.UIStatusBar()
        Me.printDocument = New Janus.Windows.GridEX.GridEXPrintDocument()
        CType(Me.uiCommandManagerStandard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandBarMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandBarBottoni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiContextMenuLista, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TopRebar1.SuspendLayout()
        CType(Me.rptcListaCorrispettivi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpPeriodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPeriodo.SuspendLayout()
        Me.SuspendLayout()
        '
        'smallImageListStandard
        '
        Me.smallImageListStandard.ImageStream = CType(resources.GetObject("smallImageListStandard.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.smallImageListStandard.TransparentColor = System.Drawing.Color.Transparent
        Me.smallImageListStandard.Images.SetKeyName(0, "save.ico")
        Me.smallImageListStandard.Images.SetKeyName(1, "undo.ico")
        Me.smallImageListStandard.Images.SetKeyName(2, "delete.ico")
        Me.smallImageListStandard.Images.SetKeyName(3, "print.ico")
        Me.smallImageListStandard.Images.SetKeyName(4, "exit.ico")
        Me.smallImageListStandard.Images.SetKeyName(5, "filter.ico")
        Me.smallImageListStandard.Images.SetKeyName(6, "grid row insert.ico")
        Me.smallImageListStandard.Images.SetKeyName(7, "edit.ico")
        Me.smallImageListStandard.Images.SetKeyName(8, "eu1.jpg")
        Me.smallImageListStandard.Images.SetKeyName(9, "cambia_Modello.jpg")
        Me.smallImageListStandard.Images.SetKeyName(10, "grid row delete-2.ico")
        Me.smallImageListStandard.Images.SetKeyName(11, "db previous.ico")
        Me.smallImageListStandard.Images.SetKeyName(12, "invio.jpg")
        Me.smallImageListStandard.Images.SetKeyName(13, "save as pdf.ico")
        Me.smallImageListStandard.Images.SetKeyName(14, "Abaco4.ico")
        Me.smallImageListStandard.Images.SetKeyName(15, "excel.ico")
        Me.smallImageListStandard.Images.SetKeyName(16, "clear.ico")
        Me.smallImageListStandard.Images.SetKeyName(17, "zoom-2.ico")
        Me.smallImageListStandard.Images.SetKeyName(18, "folder options.ico")
        Me.smallImageListStandard.Images.SetKeyName(19, "file new.ico")
        Me.smallImageListStandard.Images.SetKeyName(20, "execute.ico")
        Me.smallImageListStandard.Images.SetKeyName(21, "TDF-2.ico")
        Me.smallImageListStandard.Images.SetKeyName(22, "fatturazione.ico")
        Me.smallImageListStandard.Images.SetKeyName(23, "parcellazione.ico")
        '
        'uiCommandManagerStandard
        '
        Me.uiCommandManagerStandard.BottomRebar = Me.BottomRebar1
        Me.uiCommandManagerStandard.BuiltInTextsData = "<LocalizableData ID=""LocalizableStrings"" Collection=""true""><AddRemoveButtons>Agg" &
    "iungi Rimuovi bottoni</AddRemoveButtons></LocalizableData>"
        Me.uiCommandManagerStandard.CommandBars.AddRange(New Janus.Windows.UI.CommandBars.UICommandBar() {Me.UiCommandBarMenu, Me.UiCommandBarBottoni})
        Me.uiCommandManagerStandard.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.mFile, Me.mMenuAbout, Me.cmdSalva, Me.mElimina, Me.mImportaDati, Me.cmdElimina, Me.cmdEliminaElenco, Me.cmdCambiaModello, Me.cmdInformazioniSu, Me.cmdInviaFile, Me.cmdStampaElenco, Me.cmdImportaCSV, Me.cmdStampaElencoConDettaglio, Me.cmdModificaGiorno, Me.cmdEliminaGiorno, Me.cmdImportaXML})
        Me.uiCommandManagerStandard.ContainerControl = Me
        Me.uiCommandManagerStandard.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.UiContextMenuLista})
        Me.uiCommandManagerStandard.EditContextMenu.Key = ""
        Me.uiCommandManagerStandard.Id = New System.Guid("a954a9b9-f7a5-4b1d-b682-7a2f90c2b978")
        Me.uiCommandManagerStandard.ImageList = Me.smallImageListStandard
        Me.uiCommandManagerStandard.LeftRebar = Me.LeftRebar1
        Me.uiCommandManagerStandard.RightRebar = Me.RightRebar1
        Me.uiCommandManagerStandard.ShowAddRemoveButton = Janus.Windows.UI.InheritableBoolean.[False]
        Me.uiCommandManagerStandard.ShowCustomizeButton = Janus.Windows.UI.InheritableBoolean.[False]
        Me.uiCommandManagerStandard.TopRebar = Me.TopRebar1
        Me.uiCommandManagerStandard.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'BottomRebar1
        '
        Me.BottomRebar1.CommandManager = Me.uiCommandManagerStandard
        Me.BottomRebar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 0)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'UiCommandBarMenu
        '
        Me.UiCommandBarMenu.CommandBarType = Janus.Windows.UI.CommandBars.CommandBarType.Menu
        Me.UiCommandBarMenu.CommandManager = Me.uiCommandManagerStandard
        Me.UiCommandBarMenu.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.File1, Me.UiCommand3, Me.MenuAbout1})
        Me.UiCommandBarMenu.FullRow = True
        Me.UiCommandBarMenu.Key = "UiCommandBarMenu"
        Me.UiCommandBarMenu.Location = New System.Drawing.Point(0, 0)
        Me.UiCommandBarMenu.LockCommandBar = Janus.Windows.UI.InheritableBoolean.[True]
        Me.UiCommandBarMenu.Name = "UiCommandBarMenu"
        Me.UiCommandBarMenu.RowIndex = 0
        Me.UiCommandBarMenu.ShowCustomizeButton = Janus.Windows.UI.InheritableBoolean.[False]
        Me.UiCommandBarMenu.ShowToolTips = Janus.Windows.UI.InheritableBoolean.[True]
        Me.UiCommandBarMenu.Size = New System.Drawing.Size(971, 22)
        Me.UiCommandBarMenu.Text = "Menu"
        '
        'File1
        '
        Me.File1.Key = "mFile"
        Me.File1.Name = "File1"
        '
        'UiCommand3
        '
        Me.UiCommand3.Key = "mImportaDati"
        Me.UiCommand3.Name = "UiCommand3"
        '
        'MenuAbout1
        '
        Me.MenuAbout1.Key = "mMenuAbout"
        Me.MenuAbout1.Name = "MenuAbout1"
        '
        'UiCommandBarBottoni
        '
        Me.UiCommandBarBottoni.AllowClose = Janus.Windows.UI.InheritableBoolean.[False]
        Me.UiCommandBarBottoni.Animation = Janus.Windows.UI.DropDownAnimation.System
        Me.UiCommandBarBottoni.CommandManager = Me.uiCommandManagerStandard
        Me.UiCommandBarBottoni.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.cmdCambiaModello2, Me.Separator5, Me.cmdSalva2, Me.cmdInviaFile2, Me.Separator6, Me.cmdStampaElenco2, Me.Separator4, Me.Elimina2})
        Me.UiCommandBarBottoni.CommandsStyle = Janus.Windows.UI.CommandBars.CommandStyle.ToolbarText
        Me.UiCommandBarBottoni.Key = "UiCommandBarBottoni"
        Me.UiCommandBarBottoni.Location = New System.Drawing.Point(0, 22)
        Me.UiCommandBarBottoni.Name = "UiCommandBarBottoni"
        Me.UiCommandBarBottoni.RowIndex = 1
        Me.UiCommandBarBottoni.Size = New System.Drawing.Size(544, 28)
        Me.UiCommandBarBottoni.Text = "Bottoni"
        Me.UiCommandBarBottoni.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdCambiaModello2
        '
        Me.cmdCambiaModello2.Key = "cmdCambiaModello"
        Me.cmdCambiaModello2.Name = "cmdCambiaModello2"
        Me.cmdCambiaModello2.ToolTipText = "Cambia dichiarazione"
        '
        'Separator5
        '
        Me.Separator5.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator5.Key = "Separator"
        Me.Separator5.Name = "Separator5"
        '
        'cmdSalva2
        '
        Me.cmdSalva2.Key = "cmdSalva"
        Me.cmdSalva2.Name = "cmdSalva2"
        Me.cmdSalva2.ToolTipText = "Salva dichiarazione"
        '
        'cmdInviaFile2
        '
        Me.cmdInviaFile2.Key = "cmdInviaFile"
        Me.cmdInviaFile2.Name = "cmdInviaFile2"
        Me.cmdInviaFile2.ToolTipText = "Crea XML"
        '
        'Separator6
        '
        Me.Separator6.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator6.Key = "Separator"
        Me.Separator6.Name = "Separator6"
        '
        'cmdStampaElenco2
        '
        Me.cmdStampaElenco2.Key = "cmdStampaElenco"
        Me.cmdStampaElenco2.Name = "cmdStampaElenco2"
        '
        'Separator4
        '
        Me.Separator4.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator4.Key = "Separator"
        Me.Separator4.Name = "Separator4"
        '
        'Elimina2
        '
        Me.Elimina2.Key = "mElimina"
        Me.Elimina2.Name = "Elimina2"
        '
        'mFile
        '
        Me.mFile.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.cmdCambiaModello1, Me.Separator1, Me.cmdSalva1, Me.cmdInviaFile1, Me.Separator7, Me.Elimina1})
        Me.mFile.Key = "mFile"
        Me.mFile.Name = "mFile"
        Me.mFile.Text = "&File"
        '
        'cmdCambiaModello1
        '
        Me.cmdCambiaModello1.Key = "cmdCambiaModello"
        Me.cmdCambiaModello1.Name = "cmdCambiaModello1"
        '
        'Separator1
        '
        Me.Separator1.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator1.Key = "Separator"
        Me.Separator1.Name = "Separator1"
        '
        'cmdSalva1
        '
        Me.cmdSalva1.Key = "cmdSalva"
        Me.cmdSalva1.Name = "cmdSalva1"
        '
        'cmdInviaFile1
        '
        Me.cmdInviaFile1.Key = "cmdInviaFile"
        Me.cmdInviaFile1.Name = "cmdInviaFile1"
        '
        'Separator7
        '
        Me.Separator7.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator7.Key = "Separator"
        Me.Separator7.Name = "Separator7"
        '
        'Elimina1
        '
        Me.Elimina1.Key = "mElimina"
        Me.Elimina1.Name = "Elimina1"
        '
        'mMenuAbout
        '
        Me.mMenuAbout.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.cmdInformazioniSu1})
        Me.mMenuAbout.Key = "mMenuAbout"
        Me.mMenuAbout.Name = "mMenuAbout"
        Me.mMenuAbout.Text = "&?"
        '
        'cmdInformazioniSu1
        '
        Me.cmdInformazioniSu1.Key = "cmdInformazioniSu"
        Me.cmdInformazioniSu1.Name = "cmdInformazioniSu1"
        '
        'cmdSalva
        '
        Me.cmdSalva.ImageIndex = 0
        Me.cmdSalva.Key = "cmdSalva"
        Me.cmdSalva.Name = "cmdSalva"
        Me.cmdSalva.Text = "&Salva"
        '
        'mElimina
        '
        Me.mElimina.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.cmdEliminaElencoA1, Me.Separator9, Me.cmdElimina1})
        Me.mElimina.ImageIndex = 2
        Me.mElimina.Key = "mElimina"
        Me.mElimina.Name = "mElimina"
        Me.mElimina.Text = "Elimina"
        '
        'cmdEliminaElencoA1
        '
        Me.cmdEliminaElencoA1.Key = "cmdEliminaElenco"
        Me.cmdEliminaElencoA1.Name = "cmdEliminaElencoA1"
        '
        'Separator9
        '
        Me.Separator9.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator9.Key = "Separator"
        Me.Separator9.Name = "Separator9"
        '
        'cmdElimina1
        '
        Me.cmdElimina1.Key = "cmdElimina"
        Me.cmdElimina1.Name = "cmdElimina1"
        '
        'mImportaDati
        '
        Me.mImportaDati.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand5, Me.cmdImportaXML1})
        Me.mImportaDati.Key = "mImportaDati"
        Me.mImportaDati.Name = "mImportaDati"
        Me.mImportaDati.Text = "Importa dati"
        '
        'UiCommand5
        '
        Me.UiCommand5.Key = "cmdImportaCSV"
        Me.UiCommand5.Name = "UiCommand5"
        '
        'cmdImportaXML1
        '
        Me.cmdImportaXML1.Key = "cmdImportaXML"
        Me.cmdImportaXML1.Name = "cmdImportaXML1"
        '
        'cmdElimina
        '
        Me.cmdElimina.ImageIndex = 2
        Me.cmdElimina.Key = "cmdElimina"
        Me.cmdElimina.Name = "cmdElimina"
        Me.cmdElimina.Text = "&Elimina intera trasmissione"
        '
        'cmdEliminaElenco
        '
        Me.cmdEliminaElenco.ImageIndex = 2
        Me.cmdEliminaElenco.Key = "cmdEliminaElenco"
        Me.cmdEliminaElenco.Name = "cmdEliminaElenco"
        Me.cmdEliminaElenco.Text = "Elimina elenco"
        '
        'cmdCambiaModello
        '
        Me.cmdCambiaModello.ImageIndex = 11
        Me.cmdCambiaModello.Key = "cmdCambiaModello"
        Me.cmdCambiaModello.Name = "cmdCambiaModello"
        Me.cmdCambiaModello.Text = "Torna alla scelta comunicazioni."
        '
        'cmdInformazioniSu
        '
        Me.cmdInformazioniSu.Key = "cmdInformazioniSu"
        Me.cmdInformazioniSu.Name = "cmdInformazioniSu"
        Me.cmdInformazioniSu.Text = "Informazioni Su..."
        '
        'cmdInviaFile
        '
        Me.cmdInviaFile.ImageIndex = 12
        Me.cmdInviaFile.Key = "cmdInviaFile"
        Me.cmdInviaFile.Name = "cmdInviaFile"
        Me.cmdInviaFile.Text = "Crea file XML"
        '
        'cmdStampaElenco
        '
        Me.cmdStampaElenco.ImageIndex = 3
        Me.cmdStampaElenco.Key = "cmdStampaElenco"
        Me.cmdStampaElenco.Name = "cmdStampaElenco"
        Me.cmdStampaElenco.Text = "Stampa Elenco"
        '
        'cmdImportaCSV
        '
        Me.cmdImportaCSV.Key = "cmdImportaCSV"
        Me.cmdImportaCSV.Name = "cmdImportaCSV"
        Me.cmdImportaCSV.Text = "Importa da file CSV (Excel)"
        '
        'cmdStampaElencoConDettaglio
        '
        Me.cmdStampaElencoConDettaglio.Enabled = Janus.Windows.UI.InheritableBoolean.[False]
        Me.cmdStampaElencoConDettaglio.ImageIndex = 3
        Me.cmdStampaElencoConDettaglio.Key = "cmdStampaElencoConDettaglio"
        Me.cmdStampaElencoConDettaglio.Name = "cmdStampaElencoConDettaglio"
        Me.cmdStampaElencoConDettaglio.Text = "Stampa Elenco con dettaglio imponibili"
        '
        'cmdModificaGiorno
        '
        Me.cmdModificaGiorno.ImageIndex = 7
        Me.cmdModificaGiorno.Key = "cmdModificaGiorno"
        Me.cmdModificaGiorno.Name = "cmdModificaGiorno"
        Me.cmdModificaGiorno.Text = "Modifica"
        '
        'cmdEliminaGiorno
        '
        Me.cmdEliminaGiorno.ImageIndex = 10
        Me.cmdEliminaGiorno.Key = "cmdEliminaGiorno"
        Me.cmdEliminaGiorno.Name = "cmdEliminaGiorno"
        Me.cmdEliminaGiorno.Text = "Elimina"
        '
        'cmdImportaXML
        '
        Me.cmdImportaXML.Key = "cmdImportaXML"
        Me.cmdImportaXML.Name = "cmdImportaXML"
        Me.cmdImportaXML.Text = "Importa da file XML (minsteriale)"
        '
        'UiContextMenuLista
        '
        Me.UiContextMenuLista.CommandManager = Me.uiCommandManagerStandard
        Me.UiContextMenuLista.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.cmdModificaGiorno1, Me.cmdEliminaGiorno1})
        Me.UiContextMenuLista.Key = "ContextMenuLista"
        '
        'cmdModificaGiorno1
        '
        Me.cmdModificaGiorno1.Key = "cmdModificaGiorno"
        Me.cmdModificaGiorno1.Name = "cmdModificaGiorno1"
        '
        'cmdEliminaGiorno1
        '
        Me.cmdEliminaGiorno1.Key = "cmdEliminaGiorno"
        Me.cmdEliminaGiorno1.Name = "cmdEliminaGiorno1"
        '
        'LeftRebar1
        '
        Me.LeftRebar1.CommandManager = Me.uiCommandManagerStandard
        Me.LeftRebar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftRebar1.Location = New System.Drawing.Point(0, 0)
        Me.LeftRebar1.Name = "LeftRebar1"
        Me.LeftRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'RightRebar1
        '
        Me.RightRebar1.CommandManager = Me.uiCommandManagerStandard
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(0, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandBars.AddRange(New Janus.Windows.UI.CommandBars.UICommandBar() {Me.UiCommandBarMenu, Me.UiCommandBarBottoni})
        Me.TopRebar1.CommandManager = Me.uiCommandManagerStandard
        Me.TopRebar1.Controls.Add(Me.UiCommandBarMenu)
        Me.TopRebar1.Controls.Add(Me.UiCommandBarBottoni)
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(971, 50)
        Me.TopRebar1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'rptcListaCorrispettivi
        '
        Me.rptcListaCorrispettivi.AccessibleRole = System.Windows.Forms.AccessibleRole.Document
        Me.rptcListaCorrispettivi.AllowColumnDrag = False
        Me.rptcListaCorrispettivi.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.rptcListaCorrispettivi.AlternatingColors = True
        Me.rptcListaCorrispettivi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rptcListaCorrispettivi.BoundMode = Janus.Windows.GridEX.BoundMode.Unbound
        Me.rptcListaCorrispettivi.BuiltInTextsData = resources.GetString("rptcListaCorrispettivi.BuiltInTextsData")
        Me.rptcListaCorrispettivi.ColumnAutoResize = True
        Me.uiCommandManagerStandard.SetContextMenu(Me.rptcListaCorrispettivi, Me.UiContextMenuLista)
        rptcListaCorrispettivi_DesignTimeLayout.LayoutString = resources.GetString("rptcListaCorrispettivi_DesignTimeLayout.LayoutString")
        Me.rptcListaCorrispettivi.DesignTimeLayout = rptcListaCorrispettivi_DesignTimeLayout
        Me.rptcListaCorrispettivi.DynamicFiltering = True
        Me.rptcListaCorrispettivi.EnterKeyBehavior = Janus.Windows.GridEX.EnterKeyBehavior.ClickDefaultButton
        Me.rptcListaCorrispettivi.FilterRowButtonStyle = Janus.Windows.GridEX.FilterRowButtonStyle.ConditionOperatorDropDown
        Me.rptcListaCorrispettivi.FilterRowUpdateMode = Janus.Windows.GridEX.FilterRowUpdateMode.WhileTyping
        Me.rptcListaCorrispettivi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rptcListaCorrispettivi.GroupByBoxVisible = False
        Me.rptcListaCorrispettivi.GroupRowFormatStyle.FontBold = Janus.Windows.GridEX.TriState.[True]
        Me.rptcListaCorrispettivi.GroupTotalRowFormatStyle.FontBold = Janus.Windows.GridEX.TriState.[True]
        Me.rptcListaCorrispettivi.GroupTotals = Janus.Windows.GridEX.GroupTotals.Default
        Me.rptcListaCorrispettivi.Location = New System.Drawing.Point(12, 129)
        Me.rptcListaCorrispettivi.Name = "rptcListaCorrispettivi"
        Me.rptcListaCorrispettivi.SettingsKey = "rptcListaModelli"
        Me.rptcListaCorrispettivi.Size = New System.Drawing.Size(947, 403)
        Me.rptcListaCorrispettivi.TabIndex = 3
        Me.rptcListaCorrispettivi.TotalRow = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.rptcListaCorrispettivi.TotalRowFormatStyle.FontBold = Janus.Windows.GridEX.TriState.[True]
        Me.rptcListaCorrispettivi.TotalRowPosition = Janus.Windows.GridEX.TotalRowPosition.BottomFixed
        Me.rptcListaCorrispettivi.UseCompatibleTextRendering = True
        Me.rptcListaCorrispettivi.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'cmdInserisciFattura3
        '
        Me.cmdInserisciFattura3.Key = "cmdInserisciGiorno"
        Me.cmdInserisciFattura3.Name = "cmdInserisciFattura3"
        '
        'cmdModificaFattura3
        '
        Me.cmdModificaFattura3.Key = "cmdModificaGiorno"
        Me.cmdModificaFattura3.Name = "cmdModificaFattura3"
        '
        'cmdEliminaFattura3
        '
        Me.cmdEliminaFattura3.Key = "cmdEliminaGiorno"
        Me.cmdEliminaFattura3.Name = "cmdEliminaFattura3"
        '
        'cmdElimina3
        '
        Me.cmdElimina3.Key = "cmdElimina"
        Me.cmdElimina3.Name = "cmdElimina3"
        '
        'lblPeriodo
        '
        Me.lblPeriodo.AutoSize = True
        Me.lblPeriodo.BackColor = System.Drawing.Color.Transparent
        Me.lblPeriodo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodo.Location = New System.Drawing.Point(75, 59)
        Me.lblPeriodo.Name = "lblPeriodo"
        Me.lblPeriodo.Size = New System.Drawing.Size(37, 13)
        Me.lblPeriodo.TabIndex = 1
        Me.lblPeriodo.Text = "Mese"
        '
        'grpPeriodo
        '
        Me.grpPeriodo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPeriodo.BackColor = System.Drawing.Color.Transparent
        Me.grpPeriodo.Controls.Add(Me.cmdInsRigo)
        Me.grpPeriodo.Controls.Add(Me.txtImponibile)
        Me.grpPeriodo.Controls.Add(Me.Label28)
        Me.grpPeriodo.Controls.Add(Me.Label27)
        Me.grpPeriodo.Controls.Add(Me.cmbNatura)
        Me.grpPeriodo.Controls.Add(Me.Label25)
        Me.grpPeriodo.Controls.Add(Me.txtImposta)
        Me.grpPeriodo.Controls.Add(Me.Label24)
        Me.grpPeriodo.Controls.Add(Me.Label8)
        Me.grpPeriodo.Controls.Add(Me.txtAliquota)
        Me.grpPeriodo.Controls.Add(Me.dtpGiorno)
        Me.grpPeriodo.Controls.Add(Me.Label23)
        Me.grpPeriodo.Location = New System.Drawing.Point(12, 71)
        Me.grpPeriodo.Name = "grpPeriodo"
        Me.grpPeriodo.Size = New System.Drawing.Size(947, 52)
        Me.grpPeriodo.TabIndex = 2
        Me.grpPeriodo.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2007
        '
        'cmdInsRigo
        '
        Me.cmdInsRigo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInsRigo.Image = CType(resources.GetObject("cmdInsRigo.Image"), System.Drawing.Image)
        Me.cmdInsRigo.Location = New System.Drawing.Point(890, 17)
        Me.cmdInsRigo.Name = "cmdInsRigo"
        Me.cmdInsRigo.Size = New System.Drawing.Size(51, 20)
        Me.cmdInsRigo.TabIndex = 11
        Me.cmdInsRigo.ToolTipText = "Inserisci rigo"
        Me.cmdInsRigo.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'txtImponibile
        '
        Me.txtImponibile.ButtonImage = CType(resources.GetObject("txtImponibile.ButtonImage"), System.Drawing.Image)
        Me.txtImponibile.ButtonStyle = Janus.Windows.GridEX.EditControls.EditButtonStyle.Ellipsis
        Me.txtImponibile.DecimalDigits = 2
        Me.txtImponibile.Location = New System.Drawing.Point(322, 15)
        Me.txtImponibile.Name = "txtImponibile"
        Me.txtImponibile.Size = New System.Drawing.Size(114, 22)
        Me.txtImponibile.TabIndex = 6
        Me.txtImponibile.Text = "0,00"
        Me.txtImponibile.TextAlignment = Janus.Windows.GridEX.TextAlignment.Far
        Me.txtImponibile.Value = 0D
        Me.txtImponibile.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(259, 21)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(57, 13)
        Me.Label28.TabIndex = 5
        Me.Label28.Text = "Imponibile:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(442, 21)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(47, 13)
        Me.Label27.TabIndex = 7
        Me.Label27.Text = "Imposta:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbNatura
        '
        Me.cmbNatura.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.cmbNatura.Location = New System.Drawing.Point(642, 17)
        Me.cmbNatura.Name = "cmbNatura"
        Me.cmbNatura.Size = New System.Drawing.Size(242, 20)
        Me.cmbNatura.TabIndex = 10
        Me.cmbNatura.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(594, 21)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(42, 13)
        Me.Label25.TabIndex = 9
        Me.Label25.Text = "Natura:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtImposta
        '
        Me.txtImposta.Location = New System.Drawing.Point(495, 17)
        Me.txtImposta.Name = "txtImposta"
        Me.txtImposta.Size = New System.Drawing.Size(93, 20)
        Me.txtImposta.TabIndex = 8
        Me.txtImposta.Text = "0,00"
        Me.txtImposta.Value = 0D
        Me.txtImposta.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(237, 17)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(17, 20)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "%"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(136, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Aliquota"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAliquota
        '
        Me.txtAliquota.Location = New System.Drawing.Point(184, 17)
        Me.txtAliquota.Name = "txtAliquota"
        Me.txtAliquota.Size = New System.Drawing.Size(47, 20)
        Me.txtAliquota.TabIndex = 3
        Me.txtAliquota.Text = "0,00"
        Me.txtAliquota.Value = 0D
        Me.txtAliquota.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'dtpGiorno
        '
        Me.dtpGiorno.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.dtpGiorno.Location = New System.Drawing.Point(45, 17)
        Me.dtpGiorno.Name = "dtpGiorno"
        Me.dtpGiorno.Size = New System.Drawing.Size(85, 20)
        Me.dtpGiorno.TabIndex = 1
        Me.dtpGiorno.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(6, 21)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(33, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Data:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblP
        '
        Me.lblP.AutoSize = True
        Me.lblP.BackColor = System.Drawing.Color.Transparent
        Me.lblP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblP.Location = New System.Drawing.Point(15, 59)
        Me.lblP.Name = "lblP"
        Me.lblP.Size = New System.Drawing.Size(54, 13)
        Me.lblP.TabIndex = 0
        Me.lblP.Text = "Periodo:"
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Key = "UiTabPageDati"
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(708, 95)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Text = "Dati generali e anagrafici dichiarazione"
        '
        'stbPanelLeft
        '
        Me.stbPanelLeft.ImageKey = "cambia_Modello.jpg"
        Me.stbPanelLeft.Key = "stbPanelLeft"
        Me.stbPanelLeft.Name = "stbPanelLeft"
        '
        'LabelCommand1
        '
        Me.LabelCommand1.ImageKey = "cambia_Modello.jpg"
        Me.LabelCommand1.Key = "stbPanelLeft"
        Me.LabelCommand1.Name = "stbPanelLeft"
        '
        'JanusSuperTip
        '
        Me.JanusSuperTip.AutoPopDelay = 10000
        Me.JanusSuperTip.ImageList = Nothing
        '
        'stbModello
        '
        Me.stbModello.Location = New System.Drawing.Point(0, 538)
        Me.stbModello.Name = "stbModello"
        UiStatusBarPanel3.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        UiStatusBarPanel3.BorderColor = System.Drawing.Color.Empty
        UiStatusBarPanel3.FormatStyle.FontBold = Janus.Windows.UI.TriState.[True]
        UiStatusBarPanel3.FormatStyle.ForeColor = System.Drawing.Color.Red
        UiStatusBarPanel3.Key = "lblPresenzaDiErrori"
        UiStatusBarPanel3.ProgressBarValue = 0
        UiStatusBarPanel3.Text = "Presenza di anomalie (dati in rosso)"
        UiStatusBarPanel3.Visible = False
        UiStatusBarPanel3.Width = 456
        UiStatusBarPanel4.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        UiStatusBarPanel4.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        UiStatusBarPanel4.BorderColor = System.Drawing.Color.Empty
        UiStatusBarPanel4.Key = "pgbTempo"
        UiStatusBarPanel4.PanelType = Janus.Windows.UI.StatusBar.StatusBarPanelType.ProgressBar
        UiStatusBarPanel4.ProgressBarValue = 0
        UiStatusBarPanel4.Width = 950
        Me.stbModello.Panels.AddRange(New Janus.Windows.UI.StatusBar.UIStatusBarPanel() {UiStatusBarPanel3, UiStatusBarPanel4})
        Me.stbModello.Size = New System.Drawing.Size(971, 23)
        Me.stbModello.TabIndex = 4
        Me.stbModello.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'printDocument
        '
        Me.printDocument.PrintCellBackground = False
        '
        'frmModello
        '
        Me.AcceptButton = Me.cmdInsRigo
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(971, 561)
        Me.Controls.Add(Me.lblPeriodo)
        Me.Controls.Add(Me.stbModello)
        Me.Controls.Add(Me.grpPeriodo)
        Me.Controls.Add(Me.rptcListaCorrispettivi)
        Me.Controls.Add(Me.lblP)
        Me.Controls.Add(Me.TopRebar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmModello"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        SuperTipSettings2.HeaderText = "Corrispettivo"
        SuperTipSettings2.ImageListProvider = Nothing
        SuperTipSettings2.Text = "Inserisci rigo"
        Me.JanusSuperTip.SetSuperTip(Me, SuperTipSettings2)
        Me.Text = "Trasmissione Dati Corrispettivi"
        CType(Me.uiCommandManagerStandard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandBarMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandBarBottoni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiContextMenuLista, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TopRebar1.ResumeLayout(False)
        CType(Me.rptcListaCorrispettivi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpPeriodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPeriodo.ResumeLayout(False)
        Me.grpPeriodo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents smallImageListStandard As System.Windows.Forms.ImageList
    Friend WithEvents TopRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents UiCommandBarMenu As Janus.Windows.UI.CommandBars.UICommandBar
    Friend WithEvents uiCommandManagerStandard As Janus.Windows.UI.CommandBars.UICommandManager
    Friend WithEvents BottomRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents UiCommandBarBottoni As Janus.Windows.UI.CommandBars.UICommandBar
    Friend WithEvents cmdCambiaModello2 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator5 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdSalva2 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdInviaFile2 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator6 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents mFile As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdCambiaModello1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdSalva1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdInviaFile1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdSalva As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdElimina As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdCambiaModello As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdInformazioniSu As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents mMenuAbout As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdInviaFile As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdElimina3 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents LeftRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents RightRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents File1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents MenuAbout1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiTabPage1 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents stbPanelLeft As Janus.Windows.Ribbon.LabelCommand
    Friend WithEvents LabelCommand1 As Janus.Windows.Ribbon.LabelCommand
    Friend WithEvents JanusSuperTip As Janus.Windows.Common.JanusSuperTip
    Friend WithEvents rptcListaCorrispettivi As Janus.Windows.GridEX.GridEX
    Friend WithEvents Separator4 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdInserisciFattura3 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdModificaFattura3 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdEliminaFattura3 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator7 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand3 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents mImportaDati As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand5 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdImportaCSV As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents stbModello As Janus.Windows.UI.StatusBar.UIStatusBar
    Friend WithEvents grpPeriodo As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents cmdStampaElenco As Janus.Windows.UI.CommandBars.UICommand
    Protected WithEvents printDocument As Janus.Windows.GridEX.GridEXPrintDocument
    Friend WithEvents Elimina2 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Elimina1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents mElimina As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdElimina1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator9 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdEliminaElencoA1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdEliminaElenco As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdStampaElencoConDettaglio As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdInformazioniSu1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents dtpGiorno As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmdStampaElenco2 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdModificaGiorno As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdEliminaGiorno As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdInsRigo As Janus.Windows.EditControls.UIButton
    Friend WithEvents txtImponibile As Janus.Windows.GridEX.EditControls.NumericEditBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmbNatura As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtImposta As Janus.Windows.GridEX.EditControls.NumericEditBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtAliquota As Janus.Windows.GridEX.EditControls.NumericEditBox
    Friend WithEvents UiContextMenuLista As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents cmdModificaGiorno1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdEliminaGiorno1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents lblPeriodo As System.Windows.Forms.Label
    Friend WithEvents lblP As System.Windows.Forms.Label
    Friend WithEvents cmdImportaXML1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cmdImportaXML As Janus.Windows.UI.CommandBars.UICommand
End Class
