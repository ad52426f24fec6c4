Imports System.Xml.Linq

''' <summary>L'avvio, l'elenco delle comunicazioni, la creazione del file e l'importazione (P1, P3, P16-P18).</summary>
Public Class ProveElenco
    Inherits ProvaConDatabase

    ''' <summary>
    ''' Uses the form's default instance, so repeated calls within a test return the same list form.
    ''' </summary>
    Private Shared Function Elenco() As frmGestioneModello
        Elenco = Global.TrasmissioneDatiCorrispettivi2019.My.MyProject.Forms.frmGestioneModello
        Elenco.Show()
    End Function

    <Fact>
    Public Sub LAvvioApreLElencoDelleComunicazioniDellAzienda()
        Comunicazione(1, "2019 - Luglio", False)
        Riga("FRONTESPIZIO", "IDCOMUNICAZIONE", 2, "CodiceAZ", "002", "periodo", "2019 - Agosto")
        Dim Visto As List(Of String) = Nothing
        Dim Orologio As New Timer With {.Interval = 50}
        ' Main runs the application loop and returns only when the list closes, so this timer
        ' reads the grid and closes the form from inside that loop.
        AddHandler Orologio.Tick, Sub()
                                      Dim L As frmGestioneModello = Aperta(Of frmGestioneModello)()
                                      If L Is Nothing Then Exit Sub
                                      Orologio.Stop()
                                      Visto = Righe(L.grdComunicazioni)
                                      L.Close()
                                  End Sub
        Orologio.Start()
        ' Arguments are the database path and the company code.
        basGenerale.Main({FileDatabase, "001"})

        ' The company 002 header is excluded; the remaining row shows the period, the creation
        ' date and two False flags, since the communication is not sent and has no righi.
        Assert.Equal({"2019 - Luglio;01/08/2019 00:00:00;False;False"}, Visto)
        Assert.Equal(Cartella, CartellaLocale)
    End Sub

    <Fact>
    Public Sub ApriRichiamaLaComunicazioneSceltaENascondeLElenco()
        Comunicazione(1, "2019 - Luglio", False, "03/07/2019;100;22;22;")
        Comunicazione(2, "2019 - Agosto", True, "03/08/2019;100;22;22;")
        Dim L As frmGestioneModello = Elenco()
        ' Row 1 is the sent August communication, so it opens read-only.
        L.grdComunicazioni.Rows(1).Selected = True
        L.cmdApri.PerformClick()

        Dim F As frmModello = Aperta(Of frmModello)()
        Assert.Equal("2019 - Agosto", F.lblPeriodo.Text)
        Assert.Equal(1, F.rptcListaCorrispettivi.RecordCount)
        Assert.False(F.cmdInsRigo.Enabled)
        Assert.False(L.Visible)
    End Sub

    <Fact>
    Public Sub NuovaApreUnaComunicazioneVuotaDelPeriodoScelto()
        Dim L As frmGestioneModello = Elenco()
        ' The period list holds 18 entries.
        Assert.Equal(18, CType(L.cmbPeriodo, ComboBox).Items.Count)
        L.cmbPeriodo.SelectedValue = "2020 - Febbraio"
        L.cmdNuova.PerformClick()

        Dim F As frmModello = Aperta(Of frmModello)()
        Assert.Equal("2020 - Febbraio", F.lblPeriodo.Text)
        ' The leap day is inside February 2020, while the days just outside either end are
        ' refused.
        Assert.Empty(Inserisci(F, #2/29/2020#, 10, 2.2D, 22, ""))
        Assert.Contains("non compresa nel periodo", Inserisci(F, #3/1/2020#, 10, 2.2D, 22, "").Single())
        Assert.Contains("non compresa nel periodo", Inserisci(F, #1/31/2020#, 10, 2.2D, 22, "").Single())
    End Sub

    <Fact>
    Public Sub TornaAllaSceltaChiedeSeSalvareEAggiornaLElenco()
        Dim L As frmGestioneModello = Elenco()
        L.cmdNuova.PerformClick()
        Dim F As frmModello = Aperta(Of frmModello)()
        F.AggiungiRigoDaEsterno(#7/2/2019#, 100, 22, 22, "", False)
        ' Both commands ask to save because of the unsaved rigo; answering Cancel leaves the form
        ' open.
        Assert.Equal("Salvo le modifiche?", Comando(F, "Crea file XML", "Cancel").Messaggi.Single())
        Assert.Equal("Salvo le modifiche?", Comando(F, "Torna alla scelta comunicazioni.", "Cancel").Messaggi.Single())
        Assert.True(F.Visible)

        ' No discards the rigo, closes the form and returns to the list without opening the send
        ' form.
        Comando(F, "Torna alla scelta comunicazioni.", "No")
        Assert.True(F.IsDisposed)
        Assert.Null(Aperta(Of frmInvioTelematico)())
        Assert.True(L.Visible)
        Assert.Equal(0, L.grdComunicazioni.RecordCount)

        L.cmdNuova.PerformClick()
        F = Aperta(Of frmModello)()
        F.AggiungiRigoDaEsterno(#7/2/2019#, 100, 22, 22, "", False)
        ' Yes saves first, so the list now shows one communication.
        Comando(F, "Torna alla scelta comunicazioni.", "Yes")
        Assert.Equal(1, L.grdComunicazioni.RecordCount)
    End Sub

    <Fact>
    Public Sub CreaFileXmlScriveIlFileDTEESegnaLaComunicazioneInviata()
        Comunicazione(1, "2019 - Luglio", False, "03/07/2019;100;22;22;")
        Comunicazione(2, "2019 - Agosto", True)
        ' Yes answers the first message this command shows; the send form then lists only the
        ' unsent communication 1.
        Comando(Apri(1, "2019 - Luglio"), "Crea file XML", "Yes")
        Dim Invio As frmInvioTelematico = Aperta(Of frmInvioTelematico)()
        Assert.Equal(1, Invio.grdDaInviare.RecordCount)

        ' The path points into a missing folder; that attempt must not mark the communication as
        ' sent.
        Using R As New Risponditore(Path.Combine(Cartella, "manca", "invio.xml"), "Yes")
            Invio.cmdCreaFile.PerformClick()
            Assert.DoesNotContain(R.Messaggi, Function(m) m.Contains("La comunicazione risulta inviata"))
        End Using
        Assert.Equal(False, Valore("SELECT INVIATO AS V FROM FRONTESPIZIO WHERE IDCOMUNICAZIONE=?", 1))
        Assert.Equal(1, Invio.grdDaInviare.RecordCount)

        ' A writable path: the file is created, INVIATO becomes True and the communication leaves
        ' the list.
        Using R As New Risponditore(Path.Combine(Cartella, "invio.xml"))
            Invio.cmdCreaFile.PerformClick()
            Assert.Contains("La comunicazione risulta inviata", R.Messaggi.Single())
        End Using
        Dim Doc As XDocument = XDocument.Load(Path.Combine(Cartella, "invio.xml"))
        Assert.Equal({"1", "2019-07-03", "100.00"}, {Doc...<ProgressivoInvio>.Value, Doc...<Data>.Value, Doc...<ImponibileImporto>.Value})
        Assert.Equal(True, Valore("SELECT INVIATO AS V FROM FRONTESPIZIO WHERE IDCOMUNICAZIONE=?", 1))
        Assert.Equal(0, Invio.grdDaInviare.RecordCount)

        Invio.Close()
        Assert.NotNull(Aperta(Of frmGestioneModello)())
    End Sub

    <Fact>
    Public Sub ImportazioneSpiegaIlTipoDiFileEIlLinkApreLaGuida()
        Dim Programmi As String = Path.Combine(Cartella, "bin")
        Directory.CreateDirectory(Programmi)
        ' A script named xdg-open, put first in PATH, writes its argument to aperto.txt, so
        ' launching the link is recorded instead of acted on.
        File.WriteAllText(Path.Combine(Programmi, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & Path.Combine(Cartella, "aperto.txt") & """" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(Programmi, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Programmi & ":" & Environment.GetEnvironmentVariable("PATH"))

        Dim Viste As New List(Of String)
        Dim Guarda As New Action(Of Form)(Sub(m)
                                              Dim I As frmImportaFile = CType(m, frmImportaFile)
                                              Viste.Add(I.Text & "|" & I.lblImportaXML.Visible & "|" & I.LinklblCSV.Visible)
                                              ' LinkLabel has no public click, so the protected
                                              ' OnLinkClicked is called with the label's first
                                              ' link.
                                              If I.LinklblCSV.Visible Then GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(I.LinklblCSV, {New LinkLabelLinkClickedEventArgs(I.LinklblCSV.Links(0))})
                                          End Sub)
        Dim Scegli As New Action(Of Form)(Sub(m)
                                              ' Each click opens one import form modally; the two
                                              ' Guarda answers handle them in turn, the CSV form
                                              ' and then the XML form.
                                              CType(m, frmImportGenerale).cmdCSV.PerformClick()
                                              CType(m, frmImportGenerale).txtImportCEE.PerformClick()
                                          End Sub)
        Using New Risponditore(Scegli, Guarda, Guarda)
            Elenco().cmdImporta.PerformClick()
        End Using

        Assert.Equal({"Importa modello da file CSV|False|True", "Importa modello da file XML (Ministeriale)|True|False"}, Viste)
        Dim Aperto As String = Path.Combine(Cartella, "aperto.txt")
        ' The script runs as a separate process, so its file is polled for up to 50 times 100 ms.
        For i As Integer = 1 To 50
            If File.Exists(Aperto) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("https://www.zallafen.it/prodotti/trasmissionedaticorrispettivi/filecsv.aspx", File.ReadAllText(Aperto).Trim())
    End Sub
End Class
