' Edits one period's list of daily takings ("corrispettivi") and stores it in the FRONTESPIZIO and
' CORRISPETTIVO tables through the shared ADODB connection Base. Rows live only in the Janus grid
' rptcListaCorrispettivi until Salva rewrites them all. They get there from the database
' (RichiamaModelloEsistente), from the entry fields after ControlloFormaleRigo passes, from XML or
' zipped XML files, or from the CSV import form through AggiungiRigoDaEsterno. The fields
' IDCOMUNICAZIONE, SolaLettura, ControllaUscita and InviaFile carry state between the command
' handlers and FormClosing, which decides whether to save and which form opens next. The period
' dates set by SettaDatePerido bound every manually entered day, so RichiamaModelloEsistente must
' run before rows are inserted.
Imports ADODB
Imports System.Windows.Forms
Imports Janus.Windows.GridEX
Imports Chilkat
Imports System.IO

Public Class frmModello
    ''' <summary>
    ''' True when the declaration was opened read-only; it disables the editing commands and makes
    ''' FormClosing skip the save prompt.
    ''' </summary>
    Private SolaLettura As Boolean
    ''' <summary>
    ''' While True, FormClosing asks whether to save; the delete commands set it to False so the
    ''' form closes without that prompt.
    ''' </summary>
    Private ControllaUscita As Boolean = True
    ''' <summary>
    ''' Set by the cmdInviaFile command; after a save or a discard on close, FormClosing opens
    ''' frmInvioTelematico instead of frmGestioneModello. Reset to False whenever closing is
    ''' cancelled.
    ''' </summary>
    Private InviaFile As Boolean = False
    ''' <summary>
    ''' Key shared by the FRONTESPIZIO row and its CORRISPETTIVO rows; 0 means the declaration has
    ''' not been saved yet, and Salva then obtains a new key.
    ''' </summary>
    Private IDCOMUNICAZIONE As Long = 0
    ''' <summary>
    ''' Inclusive first and last day of the period, set by SettaDatePerido and used by
    ''' ControlloFormaleRigo to reject days outside it.
    ''' </summary>
    Private DataIPeriodo As Date
    Private DataFPeriodo As Date

    Public Sub New()
        InitializeComponent()
        RiempiComboNatura()
    End Sub

    ''' <summary>
    ''' Fills the nature combo with display text and stored code pairs. The first entry has an empty
    ''' code, meaning no nature, which the validation rules require whenever the VAT rate is above
    ''' zero (except N7).
    ''' </summary>
    Private Sub RiempiComboNatura()
        cmbNatura.Items.Clear()
        cmbNatura.Items.Add("", "")
        cmbNatura.Items.Add("N1 escluse ex art.15", "N1")
        cmbNatura.Items.Add("N2 non soggette", "N2")
        cmbNatura.Items.Add("N3 non imponibili", "N3")
        cmbNatura.Items.Add("N4 esenti", "N4")
        cmbNatura.Items.Add("N5 regime del margine", "N5")
        cmbNatura.Items.Add("N6 inversione contabile (reverse charge)", "N6")
        cmbNatura.Items.Add("N7 Ventilazione IVA", "N7")
    End Sub
    Private Sub frmModello_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo errlabel

        stbModello.Panels("lblPresenzaDiErrori").Visible = False
        stbModello.Panels("pgbTempo").Visible = False

        AccendiLBLAnomalie()

        ' 7000 is the default, kept whenever the SPEZZAMENTO constant is missing, null or not
        ' numeric.
        LimiteMB = 7000
        Dim xRs As New ADODB.Recordset

        xRs.Open("SELECT * FROM _COSTANTI WHERE CODICE='SPEZZAMENTO'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        If xRs.EOF = False Then
            If IsDBNull(xRs.Fields("DESCRIZIONE").Value) = False Then
                If IsNumeric(xRs.Fields("DESCRIZIONE").Value) = True Then
                    LimiteMB = CInt(xRs.Fields("DESCRIZIONE").Value)
                End If
            End If
        End If
        xRs.Close()

        Exit Sub
errlabel:
        ' GestioneERRORE decides what happens next: any answer other than "N" resumes at the
        ' statement after the failing one, while "N" reaches End and terminates the whole
        ' application. Every handler in this form uses the same pattern.
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " frmModello_Load", False) <> "N" Then
            Resume Next
        End If
        End
    End Sub
    ''' <summary>
    ''' Loads declaration rmID into the grid. A Periodo label that SettaDatePerido does not
    ''' recognise leaves the base month as the valid range. mSolaLettura switches the editing
    ''' commands off or on. If rmID has no FRONTESPIZIO row, IDCOMUNICAZIONE keeps its previous
    ''' value.
    ''' </summary>
    Public Sub RichiamaModelloEsistente(ByVal rmID As Long, ByVal Periodo As String, ByVal mSolaLettura As Boolean)
        On Error GoTo errlabel

        lblPeriodo.Text = Periodo

        Cursor.Current = Cursors.WaitCursor

        SolaLettura = mSolaLettura

        If SolaLettura = True Then
            uiCommandManagerStandard.Commands("cmdSalva").Enabled = Janus.Windows.UI.InheritableBoolean.False
            uiCommandManagerStandard.Commands("cmdElimina").Enabled = Janus.Windows.UI.InheritableBoolean.False
            uiCommandManagerStandard.Commands("cmdInviaFile").Enabled = Janus.Windows.UI.InheritableBoolean.False
            uiCommandManagerStandard.Commands("cmdEliminaGiorno").Enabled = Janus.Windows.UI.InheritableBoolean.False
            cmdInsRigo.Enabled = False
        Else
            uiCommandManagerStandard.Commands("cmdSalva").Enabled = Janus.Windows.UI.InheritableBoolean.True
            uiCommandManagerStandard.Commands("cmdElimina").Enabled = Janus.Windows.UI.InheritableBoolean.True
            uiCommandManagerStandard.Commands("cmdInviaFile").Enabled = Janus.Windows.UI.InheritableBoolean.True
            uiCommandManagerStandard.Commands("cmdEliminaGiorno").Enabled = Janus.Windows.UI.InheritableBoolean.True
            cmdInsRigo.Enabled = True
        End If

        ' rmID is concatenated into the SQL text, so it is the only filter on both the header and
        ' the detail query.
        Dim crm As String = " WHERE IDCOMUNICAZIONE=" & rmID & ""

        Dim rs As New ADODB.Recordset
        rs.Open("SELECT * FROM FRONTESPIZIO " & crm & "", Base, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If rs.EOF = False Then
            IDCOMUNICAZIONE = rs("IDCOMUNICAZIONE").Value
            If rs("errori").Value = True Then
                stbModello.Panels("lblPresenzaDiErrori").Visible = True
            End If

            ' The stored period label replaces the one passed in, but the date range below is
            ' still computed from the Periodo argument.
            lblPeriodo.Text = rs("periodo").Value
        End If
        rs.Close()

        SettaDatePerido(Periodo)
        ' Starts at the period start; the loop moves it to the day after each row's Giorno.
        ' Because rows are ordered by Giorno, it ends one day past the latest stored day, so the
        ' date picker is ready for the next entry.
        Dim DataCorrispettivoPiuVicina As Date = DataIPeriodo

        Dim rsLista As New ADODB.Recordset
        rsLista.Open("SELECT * FROM CORRISPETTIVO " & crm & " ORDER BY Giorno", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Do While rsLista.EOF = False

            Dim rg As Janus.Windows.GridEX.GridEXRow
            rg = rptcListaCorrispettivi.AddItem()
            rg.BeginEdit()
            ' The grid row gets the form's key rather than the stored one; the two are equal
            ' whenever the header was found.
            rg.Cells("IDCOMUNICAZIONE").Value = IDCOMUNICAZIONE
            rg.Cells("NRigoGiorno").Value = rsLista.Fields("NRigoGiorno").Value
            rg.Cells("Giorno").Value = rsLista.Fields("Giorno").Value
            rg.Cells("Imponibile").Value = rsLista.Fields("Imponibile").Value
            rg.Cells("Imposta").Value = rsLista.Fields("Imposta").Value
            rg.Cells("Aliquota").Value = rsLista.Fields("Aliquota").Value
            rg.Cells("Natura").Value = rsLista.Fields("Natura").Value
            rg.Cells("ERRORI").Value = rsLista.Fields("ERRORI").Value

            If IsDBNull(rsLista.Fields("Giorno").Value) = False Then
                DataCorrispettivoPiuVicina = DateAdd("d", 1, rsLista.Fields("Giorno").Value)
            End If
            rg.EndEdit()
            rsLista.MoveNext()
        Loop
        rsLista.Close()

        dtpGiorno.Value = DataCorrispettivoPiuVicina

        AccendiLBLAnomalie()
        Exit Sub
errlabel:
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " RichiamaModelloEsistente", False) <> "N" Then
            Resume Next
        End If
        End
    End Sub
    ''' <summary>
    ''' Gate run before every save: it fails on an empty grid, and it lets the user stop when the
    ''' anomaly panel is showing. The parameter is not read.
    ''' </summary>
    Private Function ControllaDati(Optional DaImportAbaco As Boolean = False) As Boolean
        On Error GoTo errlabel

        ControllaDati = True

        ' RecordCount counts data rows only, so a grid holding only group or header rows still
        ' counts as empty.
        If rptcListaCorrispettivi.RecordCount = 0 Then
            MsgBox("Inserire almeno un corrispettivo", MsgBoxStyle.Information, "Controllo:")
            ControllaDati = False
            Exit Function
        End If


        If stbModello.Panels("lblPresenzaDiErrori").Visible = True Then
            If MsgBox("Presenza di anomalie (dati in rosso), vuoi continuare?", MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Controllo:") = MsgBoxResult.No Then
                ControllaDati = False
                Exit Function
            End If
        End If


        Exit Function
errlabel:
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " ControllaDati", False) <> "N" Then
            Resume Next
        End If


        End

    End Function
    ''' <summary>
    ''' Rewrites the whole declaration from the grid. It deletes the old detail rows, creates or
    ''' updates the DTE header, re-inserts every grid record, and then sets the header's ERRORI flag
    ''' from the rows. Saving therefore replaces the stored rows rather than merging them.
    ''' </summary>
    Private Sub Salva()
        On Error GoTo errlabel

        Cursor.Current = Cursors.WaitCursor
        Me.Enabled = False
        stbModello.Panels("lblPresenzaDiErrori").Visible = False

        ' Old rows are removed before the header is touched. A failure after this point, resumed
        ' by the handler, can leave fewer stored rows than the grid shows.
        If IDCOMUNICAZIONE <> 0 Then
            Base.Execute("DELETE * FROM CORRISPETTIVO WHERE IDCOMUNICAZIONE=" & IDCOMUNICAZIONE & "")
        End If

        ' Closes and reopens the connection before the new key is obtained and the header is
        ' written.
        Base.Close()
        Base.Open()
        If IDCOMUNICAZIONE = 0 Then
            'Ho aggiunto con valore 0 la riga sul db onde evitare intoppi in contemporanea con atri pc
            IDCOMUNICAZIONE = TrovaIDContatore()
        End If

        Dim RsFrontespizio As New ADODB.Recordset
        ' Only a header of TIPO 'DTE' with this key is matched; if none exists, a new one is added
        ' with the creation time and the key.
        RsFrontespizio.Open("SELECT * FROM FRONTESPIZIO WHERE IDCOMUNICAZIONE=" & IDCOMUNICAZIONE & " AND TIPO='DTE'", Base, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        If RsFrontespizio.EOF = True Then
            RsFrontespizio.AddNew()
            RsFrontespizio.Fields("DataCreazione").Value = Now
            RsFrontespizio.Fields("IDCOMUNICAZIONE").Value = IDCOMUNICAZIONE
        End If
        ' These fields are written on every save, so a saved declaration is always marked as not
        ' sent and error-free until the final UPDATE below sets the real ERRORI value.
        RsFrontespizio.Fields("CodiceAZ").Value = CodiceAz
        RsFrontespizio.Fields("INVIATO").Value = False
        RsFrontespizio.Fields("TIPO").Value = "DTE"
        RsFrontespizio.Fields("errori").Value = 0
        RsFrontespizio.Fields("periodo").Value = lblPeriodo.Text

        RsFrontespizio.Update()
        RsFrontespizio.Close()


        ' The bar's maximum is RowCount, and it advances once per row of every type, so it reaches
        ' the maximum exactly at the end of the loop.
        stbModello.Panels("pgbTempo").Visible = True
        stbModello.Panels("pgbTempo").ProgressBarMaxValue = rptcListaCorrispettivi.RowCount
        stbModello.Panels("pgbTempo").ProgressBarValue = stbModello.Panels("pgbTempo").ProgressBarMinValue

        Dim rsLista As New ADODB.Recordset

        Dim TrovatoErrore As Boolean = False

        ' The recordset is opened only so that AddNew can append. With a nonzero key the two
        ' conditions cannot both hold, so it starts empty.
        rsLista.Open("SELECT * FROM CORRISPETTIVO WHERE IDCOMUNICAZIONE=" & IDCOMUNICAZIONE & " AND IDCOMUNICAZIONE=0", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        For Each r As Janus.Windows.GridEX.GridEXRow In rptcListaCorrispettivi.GetRows

            ' Only data rows are written; group rows and similar rows in the grid are skipped but
            ' still advance the progress bar.
            If r.RowType = RowType.Record Then
                'Ho aggiunto con valore 0 la riga sul db onde evitare intoppi in contemporanea con atri pc

                rsLista.AddNew()

                rsLista.Fields("IDCOMUNICAZIONE").Value = IDCOMUNICAZIONE
                rsLista.Fields("Giorno").Value = r.Cells("Giorno").Value
                ' NRigoGiorno is copied from the grid, where NRigoGiornoLibero has already made it
                ' unique for each day.
                rsLista.Fields("NRigoGiorno").Value = r.Cells("NRigoGiorno").Value
                rsLista.Fields("Imponibile").Value = r.Cells("Imponibile").Value
                rsLista.Fields("Imposta").Value = r.Cells("Imposta").Value
                rsLista.Fields("Aliquota").Value = r.Cells("Aliquota").Value
                rsLista.Fields("Natura").Value = r.Cells("Natura").Value
                rsLista.Fields("ERRORI").Value = r.Cells("ERRORI").Value

                ' A single flagged row is enough to mark the whole header with errors.
                If r.Cells("ERRORI").Value = True Then
                    TrovatoErrore = True
                End If

                rsLista.Update()
            End If
            stbModello.Panels("pgbTempo").ProgressBarValue = stbModello.Panels("pgbTempo").ProgressBarValue + 1

        Next
        rsLista.Close()


        stbModello.Panels("pgbTempo").Visible = False
        Cursor.Current = Cursors.Default
        Me.Enabled = True

        If TrovatoErrore Then
            ' ERRORI is written as -1 or 0, the numeric forms of True and False used by the
            ' recordset field above.
            Base.Execute("UPDATE FRONTESPIZIO SET ERRORI=-1 WHERE IDCOMUNICAZIONE=" & IDCOMUNICAZIONE & " And TIPO='DTE'")
            stbModello.Panels("lblPresenzaDiErrori").Visible = True
        Else
            Base.Execute("UPDATE FRONTESPIZIO SET ERRORI=0 WHERE IDCOMUNICAZIONE=" & IDCOMUNICAZIONE & " And TIPO='DTE'")
            stbModello.Panels("lblPresenzaDiErrori").Visible = False
        End If

        Exit Sub
errlabel:
        ' Cursor and form are restored before the handler runs, because the normal path that
        ' re-enables the form may be skipped.
        Cursor.Current = Cursors.Default
        Me.Enabled = True
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " Salva", False) <> "N" Then
            Resume Next
        End If
        End

    End Sub

    ''' <summary>
    ''' Dispatches toolbar and menu commands by key. Closing commands only set flags and call Close,
    ''' so saving and navigation happen in FormClosing.
    ''' </summary>
    Private Sub uiCommandManagerStandard_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles uiCommandManagerStandard.CommandClick
        On Error GoTo err

        Select Case e.Command.Key

            Case "cmdCambiaModello"
                ' Close leads to FormClosing, which prompts to save because this flag is True.
                ControllaUscita = True
                On Error Resume Next
                Me.Close()
                On Error GoTo 0

            Case "cmdInviaFile"
                InviaFile = True

                On Error Resume Next
                Me.Close()
                On Error GoTo 0

            Case "cmdSalva"
                ' Saving from the toolbar never closes the form; ControllaDati can stop it first.
                If ControllaDati() = False Then Exit Sub
                Salva()

            Case "cmdElimina"
                ' A saved declaration is removed from both tables at once, with no undo. An
                ' unsaved one (key 0) has nothing stored, so only the form is dropped.
                If IDCOMUNICAZIONE <> 0 Then
                    If MsgBox("Confermi eliminazione dichiarazione corrente?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Yes Then

                        Base.Execute("DELETE * FROM FRONTESPIZIO WHERE IDCOMUNICAZIONE=" & IDCOMUNICAZIONE)
                        Base.Execute("DELETE * FROM CORRISPETTIVO WHERE IDCOMUNICAZIONE=" & IDCOMUNICAZIONE)

                        ' Cleared before Close so that FormClosing neither prompts nor shows
                        ' frmGestioneModello a second time.
                        ControllaUscita = False

                        frmGestioneModello.Show()

                        Me.Close()
                        Me.Dispose()

                    End If
                Else
                    If MsgBox("Confermi eliminazione dichiarazione corrente?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Yes Then
                        frmGestioneModello.Show()
                        ControllaUscita = False
                        On Error Resume Next
                        Me.Close()
                        Me.Dispose()
                        Err.Number = 0
                        On Error GoTo 0

                    End If
                End If
            ' Clears the grid only; the stored rows stay until the next Salva replaces them with
            ' the now empty list, which ControllaDati refuses.
            Case "cmdEliminaElenco"
                If MsgBox("Confermi l'eliminazione dell'intero elenco delle fatture emesse?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Yes Then

                    Cursor = Cursors.WaitCursor
                    Me.Enabled = False
                    rptcListaCorrispettivi.ClearItems()
                    AccendiLBLAnomalie()
                    Cursor = Cursors.Default
                    Me.Enabled = True
                End If


            Case "cmdInformazioniSu"
                Dim frmAb As New frmAbout
                frmAb.ShowDialog()

            Case "cmdModificaGiorno"
                ModificaRigo()

            Case "cmdEliminaGiorno"

                ' RecordCount is used as a condition, so any nonzero count counts as True.
                If rptcListaCorrispettivi.RecordCount Then
                    If MsgBox("Confermi la cancellazione del rigo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Elimina corrispettivo") = MsgBoxResult.Yes Then
                        EliminaRigo()
                    End If
                End If

            Case "cmdStampaElenco"
                If rptcListaCorrispettivi.RecordCount Then
                    Dim xtitolo As String = "Corrispettivi periodo:" & lblPeriodo.Text
                    printDocument.GridEX = Me.rptcListaCorrispettivi
                    printDocument.DocumentName = xtitolo
                    printDocument.PageHeaderCenter = xtitolo
                    printDocument.PageFooterCenter = FormatDateTime(Now, DateFormat.ShortDate)
                    printDocument.DefaultPageSettings.Landscape = True

                    Dim frmStampaDic As New frmPrintPreview
                    frmStampaDic.Show(Me.printDocument, Me, Me.Text)
                End If

            Case "cmdImportaCSV"

                Dim F As New frmImportaCSV
                ' The CSV form receives the current key; after it closes, the anomaly panel is
                ' recomputed for whatever rows it added.
                F.PrendiIDComunicazioneEdElenco(IDCOMUNICAZIONE)
                F.lblPeriodo.Text = Me.lblPeriodo.Text
                F.ShowDialog(Me)

                AccendiLBLAnomalie()
            Case "cmdImportaXML"
                ImportazioneDichiarazione()
                AccendiLBLAnomalie()

        End Select
        Exit Sub
err:
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " - uiCommandManagerStandard_CommandClick " & e.Command.Key, False) <> "N" Then
            Resume Next
        End If
        End


    End Sub

    Private Sub frmModello_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing


        ' Runs only for closes started while ControllaUscita is True; the delete paths set it to
        ' False and handle navigation themselves.
        If ControllaUscita Then
            If Not SolaLettura Then
                ' The style values add up to YesNoCancel, so the answers are Yes, No or Cancel,
                ' and No falls into Case Else.
                Select Case MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore, Me.Text)
                    Case MsgBoxResult.Yes
                        ' Failed validation keeps the form open and cancels any pending send, so
                        ' the next close asks again.
                        If Not ControllaDati() Then
                            e.Cancel = True
                            InviaFile = False
                        Else
                            Salva()
                            If InviaFile Then
                                Dim F As New frmInvioTelematico()
                                F.Show()
                            Else
                                frmGestioneModello.Show()
                            End If

                            On Error Resume Next
                            Dispose()
                            On Error GoTo 0
                        End If

                    Case MsgBoxResult.Cancel
                        e.Cancel = True
                        InviaFile = False
                    ' No discards the edits: the grid is not saved, and the next form opens just
                    ' as after a save.
                    Case Else
                        If InviaFile Then
                            Dim F As New frmInvioTelematico()
                            F.Show()

                        Else

                            frmGestioneModello.Show()
                        End If

                        On Error Resume Next
                        Dispose()
                        On Error GoTo 0

                End Select
            Else
                ' Read-only forms close without asking and always go back to frmGestioneModello,
                ' because the send command is disabled for them.
                frmGestioneModello.Show()

                On Error Resume Next
                Dispose()
                On Error GoTo 0
            End If
        End If
    End Sub

    Private Sub rptcListaCorrispettivi_RowDoubleClick(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowActionEventArgs) Handles rptcListaCorrispettivi.RowDoubleClick
        On Error GoTo errlabel

        ' SelectedItems(0) raises an error when nothing is selected; that error goes to the
        ' handler.
        If rptcListaCorrispettivi.RowCount = 0 Then Exit Sub


        Dim rg As Janus.Windows.GridEX.GridEXRow
        rg = rptcListaCorrispettivi.SelectedItems(0).GetRow

        If rg IsNot Nothing AndAlso rg.RowType = RowType.Record Then
            ModificaRigo()
        End If
        Exit Sub
errlabel:
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " rptcListaCorrispettivi_RowDoubleClick", False) <> "N" Then
            Resume Next
        End If
        End
    End Sub
    ''' <summary>
    ''' Editing is done by moving the selected row into the entry fields and deleting it from the
    ''' grid. The row comes back only when cmdInsRigo inserts it again, with a newly computed
    ''' NRigoGiorno. If it is never reinserted, the next save leaves it out.
    ''' </summary>
    Private Sub ModificaRigo()
        On Error GoTo errlabel

        If rptcListaCorrispettivi.RowCount = 0 Then
            Exit Sub
        End If

        Dim rg As Janus.Windows.GridEX.GridEXRow
        rg = rptcListaCorrispettivi.SelectedItems(0).GetRow

        If Not rg Is Nothing Then
            If rg.RowType = Janus.Windows.GridEX.RowType.Record Then

                dtpGiorno.Value = rg.Cells("Giorno").Value
                txtImponibile.Value = rg.Cells("Imponibile").Value
                txtImposta.Value = rg.Cells("Imposta").Value
                txtAliquota.Value = rg.Cells("Aliquota").Value
                cmbNatura.SelectedValue = rg.Cells("Natura").Value

                rg.BeginEdit()
                rg.Delete()
                rg.EndEdit()

            End If
        End If

        Exit Sub
errlabel:
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " ModificaRigo", False) <> "N" Then
            Resume Next
        End If
        End

    End Sub
    ''' <summary>
    ''' Appends the values in the entry fields as a new grid row; the caller is expected to have run
    ''' ControlloFormaleRigo first.
    ''' </summary>
    Private Sub InserisciRigo()
        On Error GoTo errlabel

        Dim rg As Janus.Windows.GridEX.GridEXRow = rptcListaCorrispettivi.AddItem

        rg.BeginEdit()
        rg.Cells("IDCOMUNICAZIONE").Value = IDCOMUNICAZIONE
        rg.Cells("NRigoGiorno").Value = NRigoGiornoLibero(dtpGiorno.Value)
        ' Formatting to a short date and parsing it back removes the time of day, so Giorno holds
        ' a date only.
        rg.Cells("Giorno").Value = CDate(FormatDateTime(dtpGiorno.Value, DateFormat.ShortDate))
        rg.Cells("Imponibile").Value = txtImponibile.Value
        rg.Cells("Imposta").Value = txtImposta.Value
        rg.Cells("Aliquota").Value = txtAliquota.Value
        rg.Cells("Natura").Value = cmbNatura.SelectedValue()

        ' Manual rows are never flagged, because they have already passed the formal check.
        rg.Cells("ERRORI").Value = False

        rg.EndEdit()

        Exit Sub
errlabel:
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " InserisciRigo", False) <> "N" Then
            Resume Next
        End If
        End
    End Sub

    ''' <summary>
    ''' Public entry point for rows coming from imports. Giorno is stored as given, without removing
    ''' the time, and the caller's Errore flag is kept so the anomaly panel can show it.
    ''' </summary>
    Public Sub AggiungiRigoDaEsterno(ByVal Giorno As Date, ByVal Imponibile As Decimal, ByVal Imposta As Decimal, ByVal Aliquota As Decimal, ByVal Natura As String, ByVal Errore As Boolean)
        On Error GoTo errlabel


        Dim rg As Janus.Windows.GridEX.GridEXRow = rptcListaCorrispettivi.AddItem

        rg.BeginEdit()
        rg.Cells("IDCOMUNICAZIONE").Value = IDCOMUNICAZIONE
        rg.Cells("NRigoGiorno").Value = NRigoGiornoLibero(Giorno)
        rg.Cells("Giorno").Value = Giorno
        rg.Cells("Imponibile").Value = Imponibile
        rg.Cells("Imposta").Value = Imposta
        rg.Cells("Aliquota").Value = Aliquota
        rg.Cells("Natura").Value = Natura
        rg.Cells("ERRORI").Value = Errore
        rg.EndEdit()

        Exit Sub
errlabel:
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " AggiungiRigoDaEsterno", False) <> "N" Then
            Resume Next
        End If
        End
    End Sub
    ''' <summary>
    ''' Returns the smallest positive number not yet used as NRigoGiorno by a data row with the same
    ''' Giorno. Example: rows for that day numbered 2 and 1, in that order. Candidate 1 matches the
    ''' second row, so it becomes 2 and the scan restarts. The first row then moves it to 3, and a
    ''' final full scan finds no match, so the result is 3.
    ''' </summary>
    Private Function NRigoGiornoLibero(ByVal Giorno As Date) As Integer
        On Error GoTo errlabel

        NRigoGiornoLibero = 1

Ricomincia:
        ' Each collision restarts the scan from the first row, because rows are not ordered by
        ' number and an earlier row may already hold the new candidate.
        For Each r As Janus.Windows.GridEX.GridEXRow In rptcListaCorrispettivi.GetRows
            If r.RowType = RowType.Record Then
                ' Compares the full date values, so the same day with a different time of day
                ' counts as another day.
                If r.Cells("Giorno").Value = Giorno Then
                    If NRigoGiornoLibero = r.Cells("NRigoGiorno").Value Then
                        NRigoGiornoLibero = NRigoGiornoLibero + 1
                        GoTo Ricomincia
                    End If
                End If
            End If
        Next

        Exit Function
errlabel:
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " NRigoGiornoLibero", False) <> "N" Then
            Resume Next
        End If
        End


    End Function
    ''' <summary>
    ''' Deletes only the selected data row from the grid; the database is changed only at the next
    ''' Salva.
    ''' </summary>
    Private Sub EliminaRigo()
        On Error GoTo errlabel

        If rptcListaCorrispettivi.RowCount = 0 Then
            Exit Sub
        End If

        Dim rg As Janus.Windows.GridEX.GridEXRow
        rg = rptcListaCorrispettivi.SelectedItems(0).GetRow

        If Not rg Is Nothing Then
            If rg.RowType = Janus.Windows.GridEX.RowType.Record Then

                rg.BeginEdit()
                rg.Delete()
                rg.EndEdit()

            End If
        End If
        AccendiLBLAnomalie()

        Exit Sub
errlabel:
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " - EliminaRiga", False) <> "N" Then
            Resume Next
        End If
        End

    End Sub
    ''' <summary>
    ''' Shows the anomaly panel when at least one data row has ERRORI set, and hides it otherwise,
    ''' including on an empty grid. ControllaDati relies on this panel, so it must be called after
    ''' every change to the rows.
    ''' </summary>
    Public Sub AccendiLBLAnomalie()
        Try
            ' Hidden first, so the panel is visible afterwards only if the scan finds a flagged
            ' row; the scan stops at the first one.
            stbModello.Panels("lblPresenzaDiErrori").Visible = False

            Dim r As Janus.Windows.GridEX.GridEXRow
            For e As Integer = 0 To rptcListaCorrispettivi.RowCount - 1
                r = rptcListaCorrispettivi.GetRow(e)
                If r.RowType = RowType.Record Then
                    If r.Cells("ERRORI").Value = True Then
                        stbModello.Panels("lblPresenzaDiErrori").Visible = True
                        Exit For
                    End If
                End If

            Next
        Catch ex As Exception
            ' Also restores the cursor and re-enables the form, because this method is called from
            ' handlers that may have disabled them.
            Cursor.Current = Cursors.Default
            Me.Enabled = True

            GestioneERRORE(0, ex.Message, Me.Text & " - AccendiLBLAnomalie", False)
        End Try
    End Sub


    ''' <summary>
    ''' The button treats the value typed as a gross amount and splits it into net amount and tax at
    ''' the current rate. Example: 122 at rate 22 gives 122 / 1.22 = 100 net and 22 tax.
    ''' </summary>
    Private Sub txtImponibile_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImponibile.ButtonClick
        On Error GoTo errlabel

        Dim Lordo As Decimal = txtImponibile.Value
        txtImponibile.Value = Math.Round(Lordo / ((txtAliquota.Value + 100) / 100), 2)
        ' The tax is taken as the difference from the gross, so net plus tax always equals the
        ' gross exactly after rounding. Example: 10 at 22 gives 8.20 and 1.80.
        txtImposta.Value = Math.Round(Lordo - txtImponibile.Value, 2)

        Exit Sub
errlabel:
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " txtImponibile_ButtonClick", False) <> "N" Then
            Resume Next
        End If
        End
    End Sub
    Private Sub txtImponibile_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImponibile.LostFocus
        On Error GoTo errlabel

        ' Recomputes the tax from the net amount whenever the field loses focus. Example: 100 at
        ' 22 gives 22; 8.20 at 22 gives 1.804, rounded to 1.80.
        txtImposta.Value = Math.Round((txtImponibile.Value * txtAliquota.Value) / 100, 2)
        Exit Sub
errlabel:
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " txtImponibile_LostFocus", False) <> "N" Then
            Resume Next
        End If
        End
    End Sub

    Private Sub CmdInsRigo_Click(sender As Object, e As EventArgs) Handles cmdInsRigo.Click
        If ControlloFormaleRigo() = False Then Exit Sub
        InserisciRigo()

        ' The amounts are reset after each insert. An N7 nature stays selected, so consecutive N7
        ' entries need no reselection.
        txtImponibile.Value = 0
        txtImposta.Value = 0
        txtAliquota.Value = 0
        If cmbNatura.SelectedValue <> "N7" Then
            cmbNatura.SelectedValue = ""
        End If

        AccendiLBLAnomalie()

        dtpGiorno.Focus()
    End Sub

    ''' <summary>
    ''' Returns True only when the day lies inside the period and every formal rule holds. Each
    ''' failed rule shows its own message, so one call can show several.
    ''' </summary>
    Private Function ControlloFormaleRigo() As Boolean
        Dim Esito As Boolean = True
        Try
            ' The result starts as False and becomes True only after the date check, so any early
            ' exit or exception before it returns False.
            Esito = False

            ' Both sides are reduced to date-only values, so the first and last day of the period
            ' are accepted at any time of day.
            If CDate(FormatDateTime(dtpGiorno.Value, DateFormat.ShortDate)) >= CDate(FormatDateTime(DataIPeriodo, DateFormat.ShortDate)) Then
                If CDate(FormatDateTime(dtpGiorno.Value, DateFormat.ShortDate)) <= CDate(FormatDateTime(DataFPeriodo, DateFormat.ShortDate)) Then
                    Esito = True
                End If
            End If

            If Esito = False Then
                MsgBox("Data corrispettivo non compresa nel periodo: " & lblPeriodo.Text, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Controllo")
                Exit Function
            End If

            ' The three values are summed, so only a zero total is treated as no amount entered.
            If txtImponibile.Value + txtImposta.Value + txtAliquota.Value <> 0 Then

                If txtAliquota.Value = 0 Then
                    If Len(cmbNatura.SelectedValue) = 0 Then
                        MsgBox("Codice errore 00400 in caso di aliquota a 0, il campo natura è obbligatorio. ", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo formale rigo")
                        Esito = False
                    End If
                End If

                ' With a positive rate the nature must be empty, except for N7, which is allowed
                ' alongside a rate.
                If txtAliquota.Value > 0 Then
                    If Len(cmbNatura.SelectedValue) > 0 Then
                        If cmbNatura.SelectedValue <> "N7" Then
                            MsgBox("Codice errore 00401 in caso di aliquota diversa da 0, il campo natura non deve essere compilato. ", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo formale rigo")
                            Esito = False
                        End If
                    End If
                End If

                ' Rejects rates written as fractions, such as 0.22 instead of 22. Negative rates
                ' also satisfy both conditions and are rejected.
                If txtAliquota.Value <> 0 And txtAliquota.Value < 1 Then
                    MsgBox("Codice errore 00424 aliquota non indicata in termini di percentuali. ", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo formale rigo")
                    Esito = False
                End If

                If Controllo00434(txtAliquota.Value, txtImposta.Value, txtImponibile.Value) = False Then
                    MsgBox("Codice errore 00434 imposta e aliquota non coerenti. ", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo formale rigo")
                    Esito = False
                End If

                If Len(cmbNatura.SelectedValue) > 0 Then


                    ' The combo offers only these codes, so this guards against any other
                    ' SelectedValue.
                    Select Case cmbNatura.SelectedValue
                        Case "", "N1", "N2", "N3", "N4", "N5", "N6", "N7"
                        Case Else
                            MsgBox("Natura non valida, valori ammessi N1 N2 N3 N4 N5 N6 N7. ")
                            Esito = False
                    End Select

                End If

            Else
                MsgBox("Inserire almeno un importo. ", MsgBoxStyle.Critical, "Controllo formale rigo")
                Esito = False
                Exit Function

            End If

        Catch ex As Exception
            ' On an exception the message is logged and the current result is returned, which is
            ' False unless the date check had already passed.
            GestioneERRORE(0, ex.Message, "ControlloFormaleRigo", False)
        End Try

        Return Esito
    End Function
    ''' <summary>
    ''' Sets DataIPeriodo and DataFPeriodo from a "year - month" label by moving a base month
    ''' forward by the label's offset; any label not listed keeps the base month.
    ''' </summary>
    Private Sub SettaDatePerido(ByVal Periodo As String)
        On Error GoTo errlabel

        DataIPeriodo = "01/01/2019"
        ' The base end day is the 31st, so DateAdd clamps it to the last day of shorter months. An
        ' offset of 8 lands on day 30, and an offset of 13 on the last day of February.
        DataFPeriodo = "31/01/2019"

        Select Case Periodo
            Case "2019 - Luglio"
                DataIPeriodo = DateAdd("M", 6, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 6, DataFPeriodo)
            Case "2019 - Agosto"
                DataIPeriodo = DateAdd("M", 7, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 7, DataFPeriodo)
            Case "2019 - Settembre"
                DataIPeriodo = DateAdd("M", 8, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 8, DataFPeriodo)
            Case "2019 - Ottobre"
                DataIPeriodo = DateAdd("M", 9, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 9, DataFPeriodo)
            Case "2019 - Novembre"
                DataIPeriodo = DateAdd("M", 10, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 10, DataFPeriodo)
            Case "2019 - Dicembre"
                DataIPeriodo = DateAdd("M", 11, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 11, DataFPeriodo)
            Case "2020 - Gennaio"
                DataIPeriodo = DateAdd("M", 12, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 12, DataFPeriodo)
            Case "2020 - Febbraio"
                DataIPeriodo = DateAdd("M", 13, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 13, DataFPeriodo)
            Case "2020 - Marzo"
                DataIPeriodo = DateAdd("M", 14, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 14, DataFPeriodo)
            Case "2020 - Aprile"
                DataIPeriodo = DateAdd("M", 15, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 15, DataFPeriodo)
            Case "2020 - Maggio"
                DataIPeriodo = DateAdd("M", 16, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 16, DataFPeriodo)
            Case "2020 - Giugno"
                DataIPeriodo = DateAdd("M", 17, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 17, DataFPeriodo)
            Case "2020 - Luglio"
                DataIPeriodo = DateAdd("M", 18, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 18, DataFPeriodo)
            Case "2020 - Agosto"
                DataIPeriodo = DateAdd("M", 19, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 19, DataFPeriodo)
            Case "2020 - Settembre"
                DataIPeriodo = DateAdd("M", 20, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 20, DataFPeriodo)
            Case "2020 - Ottobre"
                DataIPeriodo = DateAdd("M", 21, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 21, DataFPeriodo)
            Case "2020 - Novembre"
                DataIPeriodo = DateAdd("M", 22, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 22, DataFPeriodo)
            Case "2020 - Dicembre"
                DataIPeriodo = DateAdd("M", 23, DataIPeriodo)
                DataFPeriodo = DateAdd("M", 23, DataFPeriodo)
        End Select


        Exit Sub
errlabel:
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " SettaDatePerido", False) <> "N" Then
            Resume Next
        End If
        End

    End Sub
    ''' <summary>
    ''' Imports one XML file into the grid. It checks that the file's VAT number belongs to the
    ''' current company, then adds one row per summary block of every invoice body. Returns False on
    ''' a company mismatch or on a handled error.
    ''' </summary>
    Public Function ImportaFileXmlCorrispettivi(ByVal NomeFileXml As String) As Boolean

        ImportaFileXmlCorrispettivi = True
        On Error GoTo errlabel

        ' Any previous log file is deleted first, so ApriLog at the end deals only with this
        ' import.
        If System.IO.File.Exists(CartellaLocale & "\" & NfileLOG) = True Then
            System.IO.File.Delete(CartellaLocale & "\" & NfileLOG)
        End If


        Dim RsAzienda As New ADODB.Recordset

        Dim FatturaElettronica As DatiFatturaType
        Dim FileLetto As New System.IO.StreamReader(NomeFileXml)

        Dim Serializer As New System.Xml.Serialization.XmlSerializer(GetType(DatiFatturaType))

        Dim ErrorePresente As Boolean = False

        FatturaElettronica = Serializer.Deserialize(FileLetto)

        FileLetto.Close()

        ' Only the seller block is used for the VAT check; the company code is matched together
        ' with it.
        Dim xCedente As CedentePrestatoreDTEType = FatturaElettronica.Item.CedentePrestatoreDTE

        Dim PartitaIva As String = xCedente.IdentificativiFiscali.IdFiscaleIVA.IdCodice

        Dim CmdAzienda As New ADODB.Command
        CmdAzienda.ActiveConnection = Base
        CmdAzienda.CommandText = "SELECT * FROM AZIENDE WHERE CodiceAz=? AND  IdFiscaleIVA_IdCodice=?"
        ' The size is at least 1, so an empty code or VAT number still yields a valid parameter.
        ' Both values are passed as parameters, not concatenated into the SQL.
        CmdAzienda.Parameters.Append(CmdAzienda.CreateParameter("CodiceAz", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(CodiceAz & "")), CodiceAz & ""))
        CmdAzienda.Parameters.Append(CmdAzienda.CreateParameter("IdCodice", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(PartitaIva & "")), PartitaIva & ""))
        RsAzienda.Open(CmdAzienda, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        If RsAzienda.EOF = True Then
            MsgBox("La partita iva " & PartitaIva & " presente nel file è diversa dalla partita iva dell'azienda selezionata", MsgBoxStyle.Information, "Controllo:")
            RsAzienda.Close()
            RsAzienda = Nothing
            ImportaFileXmlCorrispettivi = False
            Exit Function
        End If

        RsAzienda.Close()

        RsAzienda = Nothing

        Dim FatturaMinisteriale As DatiFatturaBodyDTEType()
        ' Only the first customer block is read; other customer blocks in the file are ignored.
        FatturaMinisteriale = FatturaElettronica.Item.CessionarioCommittenteDTE(0).DatiFatturaBodyDTE

        For Fat As Integer = 0 To FatturaMinisteriale.Length - 1

            Dim FatturaMinisterialeRigo As DatiFatturaBodyDTEType = FatturaElettronica.Item.CessionarioCommittenteDTE(0).DatiFatturaBodyDTE(Fat)

            Dim FatturaMinisterialeGenerali As DatiGeneraliType = FatturaMinisterialeRigo.DatiGenerali

            '---------
            '1. Carichiamo i riepiloghi
            '---------
            Dim FatturaMinRiepilogo As DatiRiepilogoType()

            Dim DatiRiepilogo As DatiRiepilogoType
            Dim DatiIVA As DatiIVAType

            FatturaMinRiepilogo = FatturaMinisterialeRigo.DatiRiepilogo

            ' Each summary block becomes one grid row dated with its invoice's date, so an invoice
            ' with two VAT rates yields two rows.
            For Riep As Integer = 0 To FatturaMinisterialeRigo.DatiRiepilogo.Length - 1
                DatiRiepilogo = FatturaMinRiepilogo(Riep)
                DatiIVA = DatiRiepilogo.DatiIVA

                Dim K_Giorno As Date = CDate(FormattaDataAlContrario(FatturaMinisterialeGenerali.Data.ToString))
                Dim K_Importo As Decimal = DatiRiepilogo.ImponibileImporto
                Dim K_Imposta As Decimal = DatiIVA.Imposta
                Dim K_Aliquota As Decimal = DatiIVA.Aliquota
                Dim K_Natura As String = ""
                ' The nature is kept only for zero-rate blocks, which matches the rule in
                ' ControlloFormaleRigo that a positive rate has no nature.
                If DatiIVA.Aliquota = 0 Then
                    If IsNothing(DatiRiepilogo.Natura) = False Then
                        K_Natura = DatiRiepilogo.Natura
                    End If
                End If

                ' The block index is passed 1-based. The result becomes the row's ERRORI flag
                ' instead of blocking the import.
                ErrorePresente = ErroriControlloFormaleRighi(K_Importo, K_Imposta, K_Aliquota, K_Natura, Riep + 1)
                AggiungiRigoDaEsterno(K_Giorno, K_Importo, K_Imposta, K_Aliquota, K_Natura, ErrorePresente)
            Next

        Next

        FileLetto.Close()

        ApriLog()
        Exit Function
errlabel:
        ' Errors 91 (object not set) and 9 (subscript out of range) come from optional XML
        ' elements that are absent; they are cleared and execution resumes, skipping just the
        ' failing statement.
        Select Case Err.Number
            Case 91, 9
                Err.Number = 0
                Resume Next
            ' Error 5 marks a file the serializer or the date conversion could not handle; the
            ' user is told the file does not match the specification.
            Case 5
                MsgBox("File xml non conforme alle specifiche tecniche Dati delle fatture emesse e ricevute, ex articolo 1, comma3, d.Lgs. 127/2015", MsgBoxStyle.Critical, "Controllo:")
                GestioneERRORE(Err.Number, Err.Description & " ", "ImportaFileXml", True)
                Err.Number = 0
                ImportaFileXmlCorrispettivi = False
            Case Else
                GestioneERRORE(Err.Number, Err.Description & " ", "ImportaFileXml", False)
                Err.Number = 0
                ImportaFileXmlCorrispettivi = False
        End Select
        ' Reached only from the error cases that do not resume, so the reader is closed on failure
        ' as well.
        If FileLetto IsNot Nothing Then FileLetto.Close()

    End Function

    ''' <summary>
    ''' Asks for an XML or ZIP file and imports it. The folder last used is remembered in the
    ''' registry, and IsOk ends as False if any contained XML failed.
    ''' </summary>
    Public Sub ImportazioneDichiarazione()

        Try


            ' Reads the folder saved by SaveSetting below; an empty value leaves the dialog's
            ' default folder.
            Dim PathIniziale As String = GetSetting("TDC2019", "Costanti", "UltimaPath", "")

            Dim OpenFileDialog1 As OpenFileDialog
            OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
            OpenFileDialog1.Filter = "File xml|*.xml|File zip|*.zip"

            If Len(PathIniziale) > 0 Then
                OpenFileDialog1.InitialDirectory = PathIniziale
            End If
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then


                Dim IsOk As Boolean = True
                Dim ControlloAziende As Boolean = False


                ' The comparison ignores case. Any name not ending in .xml goes through the zip
                ' branch.
                If LCase(System.IO.Path.GetExtension(OpenFileDialog1.FileName)) = ".xml" Then
                    ' A single XML file is imported directly, with no progress form.
                    IsOk = ImportaFileXmlCorrispettivi(OpenFileDialog1.FileName)
                Else

                    ' The ZIP is extracted into a fixed subfolder of TEMP, which is reused on
                    ' every import.
                    Dim TEMP As String = System.Environment.GetEnvironmentVariable("TEMP")
                    Dim CartellaAppoggio As String = TEMP & "\Mafatturexml\"

                    frmA = New frmImportZip
                    frmA.Pbar.Maximum = 100
                    frmA.Show(Me)
                    frmA.TopMost = True
                    frmA.TopMost = False

                    Dim s As String()

                    ' Svuota la cartella di appoggio dai file xml precedenti
                    If System.IO.Directory.Exists(CartellaAppoggio) Then
                        ' Only XML files are deleted, so files left by an earlier import are not
                        ' imported again; other file types are left in place.
                        s = System.IO.Directory.GetFiles(CartellaAppoggio)
                        ' The bar's maximum is the file count plus 2, so the increments in this
                        ' loop stay below it.
                        frmA.Pbar.Maximum = s.Count + 2
                        For i = 0 To s.Count - 1
                            If LCase(System.IO.Path.GetExtension(s(i))) = ".xml" Then System.IO.File.Delete(s(i))
                            Try
                                frmA.Pbar.Value = frmA.Pbar.Value + 1
                                frmA.Pbar.Refresh()
                                frmA.Refresh()
                            Catch ex As Exception

                            End Try
                        Next
                    End If

                    frmA.Pbar.Maximum = 100
                    System.IO.Directory.CreateDirectory(CartellaAppoggio)
                    ' Events must be on for OnPercentDone to advance the bar during extraction.
                    zip.EnableEvents = True

                    Const UnlockCode As String = "CHILKAT_UNLOCK_CODE_PLACEHOLDER"
                    Dim success As Boolean
                    ' The component must be unlocked before OpenZip; if unlocking fails, the
                    ' import stops and the progress form closes.
                    success = zip.UnlockComponent(UnlockCode)
                    If (success <> True) Then
                        MsgBox(zip.LastErrorText, MsgBoxStyle.Information, "Controllo:")
                        frmA.Close()
                        Exit Sub
                    End If

                    ' Open an existing zip.
                    success = zip.OpenZip(OpenFileDialog1.FileName)
                    If (success <> True) Then
                        MsgBox(zip.LastErrorText, MsgBoxStyle.Critical, "Controllo:")
                        frmA.Close()
                        Exit Sub
                    End If

                    ' Unzip the entire contents of the zip to a the tmp directory.
                    Dim numFilesUnzipped As Integer = zip.Unzip(CartellaAppoggio)
                    ' Unzip returns -1 on failure and otherwise the number of files extracted.
                    If (numFilesUnzipped = -1) Then
                        MsgBox(zip.LastErrorText, MsgBoxStyle.Information, "Controllo:")
                        frmA.Close()
                        Exit Sub
                    End If

                    ' The folder is listed again after extraction; since earlier XML files were
                    ' deleted, every XML file now present came from this ZIP.
                    s = System.IO.Directory.GetFiles(CartellaAppoggio)
                    frmA.Pbar.Maximum = s.Count + 2

                    Try
                        frmA.Pbar.Value = frmA.Pbar.Minimum
                        frmA.Pbar.Refresh()
                    Catch ex As Exception
                    End Try


                    For j = 0 To s.Count - 1
                        If LCase(System.IO.Path.GetExtension(s(j))) = ".xml" Then
                            ' One failing file marks the whole import as failed, but the remaining
                            ' files are still imported.
                            If ImportaFileXmlCorrispettivi(s(j)) = False Then
                                IsOk = False
                            End If
                            Try
                                frmA.Pbar.Value = frmA.Pbar.Value + 1
                                frmA.Pbar.Refresh()
                                frmA.Refresh()
                            Catch ex As Exception

                            End Try
                        End If
                    Next

                End If


                ' Closing may fail when no progress form was shown (XML branch), so the exception
                ' is ignored.
                Try
                    frmA.Close()
                    frmA.Dispose()

                Catch ex As Exception

                End Try
                ' The folder is saved only after a file was chosen, whatever the import result.
                SaveSetting("TDC2019", "Costanti", "UltimaPath", System.IO.Path.GetDirectoryName(OpenFileDialog1.FileName))
                If IsOk = True Then
                    MsgBox("Import terminato", MsgBoxStyle.Information, "Controllo:")
                Else
                    MsgBox("Import terminato con errori", MsgBoxStyle.Information, "Controllo:")
                End If

                ' The connection is reopened after every import.
                Base.Close()
                Base.Open()

            End If

        Catch ex As Exception
            GestioneERRORE(0, ex.Message, "ImportazioneFatture", False)
        End Try

        ' Runs on every path, including errors, so the progress form never stays open; failures
        ' are ignored.
        Try
            frmA.Close()
            frmA.Dispose()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Declared WithEvents so that zip_OnPercentDone receives the extraction progress events.
    ''' </summary>
    Private WithEvents zip As New Chilkat.Zip
    ''' <summary>
    ''' Progress form shared by ImportazioneDichiarazione and zip_OnPercentDone; it exists only
    ''' while a ZIP import runs.
    ''' </summary>
    Private frmA As frmImportZip


    Private Sub zip_OnPercentDone(ByVal sender As Object, ByVal args As Chilkat.PercentDoneEventArgs) Handles zip.OnPercentDone
        Try
            ' The bar advances by one per event rather than to the reported percentage. Setting a
            ' value above Maximum throws, and the Catch then resets the bar to 0, so it wraps
            ' around.
            frmA.Pbar.Value = frmA.Pbar.Value + 1
        Catch ex As Exception
            frmA.Pbar.Value = 0
        End Try

    End Sub
End Class
