Imports Janus.Windows.GridEX

''' <summary>La comunicazione aperta in frmModello: righi, importi, salvataggio, stampa (P2, P4-P11, P15, P19, P20).</summary>
Public Class ProveModello
    Inherits ProvaConDatabase

    <Fact>
    Public Sub UnaComunicazioneSalvataSiRiapreConRighiPeriodoAnomalieEGiornoSeguente()
        ' The stored period text, not the one passed to Apri, is what the form shows.
        Comunicazione(1, "2019 - Luglio (salvato)", False, "03/07/2019;100;22;22;", "05/07/2019;50;0;0;N2;E")
        Dim F As frmModello = Apri(1, "2019 - Luglio")

        Assert.Equal({"1;03/07/2019 00:00:00;100;22;22;;False", "2;05/07/2019 00:00:00;50;0;0;N2;True"}, Righe(F.rptcListaCorrispettivi))
        Assert.Equal("2019 - Luglio (salvato)", F.lblPeriodo.Text)
        Assert.True(F.stbModello.Panels("lblPresenzaDiErrori").Visible)
        ' The day picker moves to the day after the last rigo: 5 July gives 6 July.
        Assert.Equal(#7/6/2019#, F.dtpGiorno.Value.Date)
        Assert.True(F.cmdInsRigo.Enabled)
    End Sub

    <Fact>
    Public Sub UnaComunicazioneInviataSiApreInSolaLettura()
        Comunicazione(1, "2019 - Luglio", True, "03/07/2019;100;22;22;")
        Dim F As frmModello = Apri(1, "2019 - Luglio", True)

        ' Texts include the mnemonic ampersand, because Voce matches Text exactly.
        For Each Testo As String In {"&Salva", "Crea file XML", "&Elimina intera trasmissione"}
            Assert.False(Voce(F.UiCommandBarMenu.Items, Testo).Enabled, Testo)
        Next
        Assert.False(Voce(F.UiContextMenuLista.Items, "Elimina").Enabled)
        Assert.False(F.cmdInsRigo.Enabled)
    End Sub

    <Fact>
    Public Sub IlRigoVieneControllatoPrimaDiEssereInserito()
        Dim F As frmModello = Apri(0, "2019 - Luglio")

        Assert.Contains("non compresa nel periodo", Inserisci(F, #8/1/2019#, 100, 22, 22, "").Single())
        Assert.Contains("non compresa nel periodo", Inserisci(F, #6/30/2019#, 100, 22, 22, "").Single())
        Assert.Contains("almeno un importo", Inserisci(F, #7/1/2019#, 0, 0, 0, "").Single())
        ' Each rejected rigo shows exactly one message and is not added, so the grid stays empty
        ' until the valid inserts.
        Assert.Contains("00400", Inserisci(F, #7/1/2019#, 100, 0, 0, "").Single())
        Assert.Contains("00401", Inserisci(F, #7/1/2019#, 100, 22, 22, "N2").Single())
        Assert.Contains("00424", Inserisci(F, #7/1/2019#, 100, 0.5D, 0.5D, "").Single())
        Assert.Contains("00434", Inserisci(F, #7/1/2019#, 100, 20.9D, 22, "").Single())
        Assert.Equal(0, F.rptcListaCorrispettivi.RecordCount)

        ' Natura stays selected after this insert, while the later insert without natura leaves it
        ' empty.
        Assert.Empty(Inserisci(F, #7/31/2019#, 100, 22.9D, 22, "N7"))
        Assert.Equal("N7", F.cmbNatura.SelectedValue)
        Assert.Empty(Inserisci(F, #7/31/2019#, 50, 0, 0, "N2"))
        Assert.Empty(Inserisci(F, #7/1/2019#, 10, 2.2D, 22, ""))
        ' Numbering is per day: the two rigi of 31 July get 1 and 2, the one of 1 July gets 1.
        Assert.Equal({"1;31/07/2019 00:00:00;100;22,9;22;N7;False", "2;31/07/2019 00:00:00;50;0;0;N2;False", "1;01/07/2019 00:00:00;10;2,2;22;;False"}, Righe(F.rptcListaCorrispettivi))
        Assert.Equal("", F.cmbNatura.SelectedValue)
    End Sub

    <Fact>
    Public Sub IlPulsanteScorporaLImpostaEUscendoDaImponibileLaCalcola()
        Dim F As frmModello = Apri(0, "2019 - Luglio")
        F.txtAliquota.Value = 22
        F.txtImponibile.Value = 122
        ' Scorporo at 22% splits 122 into 100 taxable and 22 tax, since 122 / 1.22 = 100.
        F.txtImponibile.Controls.OfType(Of Button)().Single().PerformClick()
        Assert.Equal({100D, 22D}, {F.txtImponibile.Value, F.txtImposta.Value})

        F.txtImponibile.Controls.OfType(Of TextBox)().Single().Text = "50,00"
        ' Focus does not move in a test, so OnLostFocus is called by reflection; leaving 50,00 at
        ' 22% gives 11.
        GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.txtImponibile.Controls.OfType(Of TextBox)().Single(), {EventArgs.Empty})
        Assert.Equal(11D, F.txtImposta.Value)
    End Sub

    <Fact>
    Public Sub ModificaEDoppioClicRiportanoIlRigoNeiCampi()
        Comunicazione(1, "2019 - Luglio", False, "03/07/2019;100;22;22;", "04/07/2019;50;0;0;N2")
        Dim F As frmModello = Apri(1, "2019 - Luglio")
        F.rptcListaCorrispettivi.Rows(1).Selected = True
        ' Modifica copies the selected rigo into the fields and takes it out of the grid, from 2
        ' rows to 1.
        Comando(F, "Modifica")
        Assert.Equal({"04/07/2019", "50,00", "0,00", "0,00", "N2"}, {F.dtpGiorno.Value.ToShortDateString(), F.txtImponibile.Text, F.txtImposta.Text, F.txtAliquota.Text, F.cmbNatura.SelectedValue})
        Assert.Equal(1, F.rptcListaCorrispettivi.RecordCount)

        F.rptcListaCorrispettivi.Rows(0).Selected = True
        ' A double-click on the remaining row does the same, leaving the grid empty.
        GetType(GridEX).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.rptcListaCorrispettivi, {New DataGridViewCellEventArgs(1, 0)})
        Assert.Equal("100,00", F.txtImponibile.Text)
        Assert.Equal(0, F.rptcListaCorrispettivi.RecordCount)
    End Sub

    <Fact>
    Public Sub EliminaTogliendoUnRigoNeLiberaIlNumero()
        Comunicazione(1, "2019 - Luglio", False, "03/07/2019;100;22;22;", "03/07/2019;10;2,2;22;")
        Dim F As frmModello = Apri(1, "2019 - Luglio")
        F.rptcListaCorrispettivi.Rows(0).Selected = True
        Assert.Contains("cancellazione del rigo", Comando(F, "Elimina", "No").Messaggi.Single())
        Assert.Equal(2, F.rptcListaCorrispettivi.RecordCount)
        ' After deleting rigo 1 of 3 July, a new rigo on that day takes number 1 again and is
        ' listed after rigo 2.
        Comando(F, "Elimina", "Yes")
        Assert.Empty(Inserisci(F, #7/3/2019#, 1, 0.22D, 22, ""))
        Assert.Equal({"2;03/07/2019 00:00:00;10;2,2;22;;False", "1;03/07/2019 00:00:00;1;0,22;22;;False"}, Righe(F.rptcListaCorrispettivi))
    End Sub

    <Fact>
    Public Sub EliminaElencoSvuotaLaGriglia()
        Comunicazione(1, "2019 - Luglio", False, "03/07/2019;100;22;22;", "04/07/2019;50;0;0;N2")
        Dim F As frmModello = Apri(1, "2019 - Luglio")
        Comando(F, "Elimina elenco", "Yes")
        Assert.Equal(0, F.rptcListaCorrispettivi.RecordCount)
        ' Clearing the list touches only the grid; both rigi stay in the database until a save.
        Assert.Equal(2L, Valore("SELECT COUNT(*) AS V FROM CORRISPETTIVO"))
    End Sub

    <Fact>
    Public Sub SalvaControllaIDatiEScriveFrontespizioERighi()
        Comunicazione(4, "2019 - Luglio", False)
        Dim F As frmModello = Apri(0, "2019 - Agosto")
        Assert.Contains("Inserire almeno un corrispettivo", Comando(F, "&Salva").Messaggi.Single())

        ' The second rigo is added with its anomaly flag set; AccendiLBLAnomalie then shows the
        ' anomaly panel.
        F.AggiungiRigoDaEsterno(#8/2/2019#, 100, 22, 22, "", False)
        F.AggiungiRigoDaEsterno(#8/3/2019#, 10, 0, 0, "", True)
        F.AccendiLBLAnomalie()
        Assert.Contains("Presenza di anomalie", Comando(F, "&Salva", "No").Messaggi.Single())
        ' Answering No to the anomaly prompt writes nothing.
        Assert.Null(Valore("SELECT IDCOMUNICAZIONE AS V FROM FRONTESPIZIO WHERE periodo=?", "2019 - Agosto"))

        Comando(F, "&Salva", "Yes")
        ' The new communication gets ID 5, the next after the existing 4, and is stored unsent for
        ' company 001 with type DTE.
        Assert.Equal(5L, Valore("SELECT IDCOMUNICAZIONE AS V FROM FRONTESPIZIO WHERE periodo=? AND CodiceAZ=? AND TIPO=? AND NOT INVIATO", "2019 - Agosto", "001", "DTE"))
        Assert.Equal(True, Valore("SELECT errori AS V FROM FRONTESPIZIO WHERE IDCOMUNICAZIONE=?", 5))
        Assert.Equal(True, Valore("SELECT ERRORI AS V FROM CORRISPETTIVO WHERE IDCOMUNICAZIONE=? AND Giorno=?", 5, #8/3/2019#))

        F.rptcListaCorrispettivi.Rows(1).Selected = True
        Comando(F, "Elimina", "Yes")
        ' With the anomalous rigo gone no prompt appears, and saving again updates ID 5 instead of
        ' adding a third header.
        Comando(F, "&Salva")
        Assert.Equal(1L, Valore("SELECT COUNT(*) AS V FROM CORRISPETTIVO WHERE IDCOMUNICAZIONE=?", 5))
        Assert.Equal(False, Valore("SELECT errori AS V FROM FRONTESPIZIO WHERE IDCOMUNICAZIONE=?", 5))
        Assert.Equal(2L, Valore("SELECT COUNT(*) AS V FROM FRONTESPIZIO"))
    End Sub

    <Fact>
    Public Sub EliminaInteraTrasmissioneCancellaLaComunicazioneETornaAllElenco()
        Comunicazione(1, "2019 - Luglio", False, "03/07/2019;100;22;22;")
        Comunicazione(2, "2019 - Agosto", False, "03/08/2019;100;22;22;")
        Dim F As frmModello = Apri(1, "2019 - Luglio")
        Comando(F, "&Elimina intera trasmissione", "Yes")

        ' Only communication 2 and its rigo remain; the form closes and the list shows that one.
        Assert.Equal(1L, Valore("SELECT COUNT(*) AS V FROM FRONTESPIZIO"))
        Assert.Equal(1L, Valore("SELECT COUNT(*) AS V FROM CORRISPETTIVO"))
        Assert.True(F.IsDisposed)
        Assert.Equal(1, Aperta(Of frmGestioneModello)().grdComunicazioni.RecordCount)
    End Sub

    <Fact>
    Public Sub StampaElencoMostraLAnteprimaEStampaIRighi()
        Comunicazione(1, "2019 - Luglio", False, "03/07/2019;100;22;22;", "04/07/2019;50;0;0;N2")
        Dim F As frmModello = Apri(1, "2019 - Luglio")
        Comando(F, "Stampa Elenco")

        Dim Anteprima As frmPrintPreview = Aperta(Of frmPrintPreview)()
        Dim Documento As GridEXPrintDocument = CType(Anteprima.ppcAnteprima.Document, GridEXPrintDocument)
        Assert.True(Documento.DefaultPageSettings.Landscape)
        ' Printing goes to a PostScript file, which gs turns into text to check header and rows in
        ' order.
        Documento.PrinterSettings.PrintToFile = True
        Documento.PrinterSettings.PrintFileName = Path.Combine(Cartella, "elenco.ps")
        Anteprima.cmdStampa.PerformClick()
        Dim Testo As New ProcessStartInfo("gs", "-q -dNOPAUSE -dBATCH -sDEVICE=txtwrite -sOutputFile=- " & Documento.PrinterSettings.PrintFileName) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim Stampato As String = Process.Start(Testo).StandardOutput.ReadToEnd()
        Assert.Matches("Corrispettivi periodo:2019 - Luglio\s+Nr. rigo\s+Giorno.*\s+1\s+03/07/2019\s+100,00\s+22,00\s+22,00.*\s+2\s+04/07/2019\s+50,00\s+0,00\s+0,00\s+N2", Stampato)
    End Sub

    <Fact>
    Public Sub InformazioniSuApreLaMascheraAbout()
        Dim F As frmModello = Apri(0, "2019 - Luglio")
        ' The About form is modal, so Risponditore records it in Maschere and closes it.
        Assert.IsType(Of frmAbout)(Comando(F, "Informazioni Su...").Maschere.Single())
    End Sub

    <Fact>
    Public Sub GestioneErroreScriveIlLogEChiedeSeContinuare()
        Using R As New Risponditore("No", "Yes")
            ' The No and Yes answers give "N" and "Y"; the third call, with True, shows no message
            ' yet returns "Y", so only two messages appear.
            Assert.Equal("N", GestioneERRORE(5, "prova", "Test", False))
            Assert.Equal("Y", GestioneERRORE(5, "prova", "Test", False))
            Assert.Equal("Y", GestioneERRORE(5, "prova", "Test", True))
            Assert.Contains("GestioneErrore: Test", R.Messaggi(0))
            Assert.Equal(2, R.Messaggi.Count)
        End Using
        ' Every call writes one log line, three in all, whether or not a message was shown.
        Assert.Equal(3, File.ReadAllLines(Path.Combine(Cartella, "TDC2019.txt")).Length)
    End Sub

    <Fact>
    Public Sub IlLimiteMBVieneDaSpezzamento()
        Apri(0, "2019 - Luglio")
        ' Without a SPEZZAMENTO row the limit is 7000; after the row is added, reopening the form
        ' reads 5000.
        Assert.Equal(7000, LimiteMB)
        Riga("_COSTANTI", "CODICE", "SPEZZAMENTO", "DESCRIZIONE", "5000")
        Apri(0, "2019 - Luglio")
        Assert.Equal(5000, LimiteMB)
    End Sub
End Class
