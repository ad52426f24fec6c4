Imports System.Xml.Linq

''' <summary>La libreria clsFilexmlFatture: file DTE, file ANN ed errori (L1-L4).</summary>
Public Class Prove001
    Inherits ProvaConDatabase

    <Fact>
    Public Sub IlFileDTEHaLIntestazioneLAziendaEUnCorpoAlGiorno()
        ' Two rigi fall on 1 July and one on 2 July, so the file must group them into two daily
        ' bodies.
        Comunicazione(1, "2019 - Luglio", False, "01/07/2019;100;22;22;", "01/07/2019;50,5;0;0;N2", "02/07/2019;2,78;0,5;22;")
        NuovoFile("dte.xml", 7).CreaFileFattureXMLDTE(7, 1)
        Dim Doc As XDocument = XDocument.Load(Path.Combine(Cartella, "dte.xml"))

        ' The progressive passed to CreaFile becomes ProgressivoInvio.
        Assert.Equal("7", Doc...<ProgressivoInvio>.Value)
        Assert.Equal({"IT", "01234567890"}, Doc...<CedentePrestatoreDTE>...<IdFiscaleIVA>.Elements().Select(Function(e) e.Value))
        ' The customer identity is a fixed pair, not taken from any table.
        Assert.Equal({"XX", "COR10"}, Doc...<CessionarioCommittenteDTE>.<IdentificativiFiscali>...<IdFiscaleIVA>.Elements().Select(Function(e) e.Value))
        Dim Giorni = Doc...<DatiFatturaBodyDTE>.ToList()
        Assert.Equal({"TD12|2019-07-01|1", "TD12|2019-07-02|1"}, Giorni.Select(Function(g) String.Join("|", g.<DatiGenerali>.Elements().Select(Function(e) e.Value))))
        ' Amounts are written with a dot and two decimals, so 50,5 becomes 50.50; a rigo without
        ' natura yields only three leaf values, because the natura element is left out.
        Assert.Equal({"100.00|22.00|22.00", "50.50|0.00|0.00|N2"}, Giorni(0).<DatiRiepilogo>.Select(Function(r) String.Join("|", r.Descendants().Where(Function(e) Not e.HasElements).Select(Function(e) e.Value))))
        Assert.Equal("2.78|0.50|22.00", String.Join("|", Giorni(1)...<DatiRiepilogo>.Descendants().Where(Function(e) Not e.HasElements).Select(Function(e) e.Value)))
        ' No leaf element may be written empty.
        Assert.DoesNotContain(Doc.Root.Descendants(), Function(e) Not e.HasElements AndAlso e.Value = "")

        ' A null tax on the second rigo makes body creation fail; the error is shown once and no
        ' file is left behind.
        Base.Execute("UPDATE CORRISPETTIVO SET Imposta=NULL WHERE NRigoGiorno=2")
        Using R As New Risponditore()
            NuovoFile("nullo.xml", 8).CreaFileFattureXMLDTE(8, 1)
            Assert.Contains("GestioneErrore: CreaCorpoTDE", R.Messaggi.Single())
        End Using
        Assert.False(File.Exists(Path.Combine(Cartella, "nullo.xml")))
    End Sub

    <Fact>
    Public Sub IlFileANNHaIlDichiaranteSoloConEntrambiICampiELaPosizioneSoloSeNonZero()
        ' Only the first header has both fiscal code and role, so only its file carries a
        ' Dichiarante.
        Riga("FRONTESPIZIO", "IDCOMUNICAZIONE", 1, "CodiceAZ", "001", "Dichiarante_CodiceFiscale", "RSSMRA80A01H501U", "Dichiarante_Carica", "1")
        Riga("FRONTESPIZIO", "IDCOMUNICAZIONE", 2, "CodiceAZ", "001", "Dichiarante_CodiceFiscale", "RSSMRA80A01H501U")
        NuovoFile("ann1.xml", 11).CreaFileAnnullamento(11, 1, "1234567", 3)
        NuovoFile("ann2.xml", 12).CreaFileAnnullamento(12, 2, "7654321", 0)
        Dim Con As XDocument = XDocument.Load(Path.Combine(Cartella, "ann1.xml"))
        Dim Senza As XDocument = XDocument.Load(Path.Combine(Cartella, "ann2.xml"))

        Assert.Equal("11|RSSMRA80A01H501U|1", String.Join("|", Con...<DatiFatturaHeader>.Descendants().Where(Function(e) Not e.HasElements).Select(Function(e) e.Value)))
        ' Position 3 is written after the identifier; position 0 is left out entirely, as the
        ' second file shows.
        Assert.Equal("1234567|3", String.Join("|", Con...<ANN>.Elements().Select(Function(e) e.Value)))
        Assert.Equal("12", Senza...<ProgressivoInvio>.Value)
        Assert.Empty(Senza...<Dichiarante>)
        Assert.Equal("7654321", String.Join("|", Senza...<ANN>.Elements().Select(Function(e) e.Value)))
    End Sub

    <Fact>
    Public Sub UnErroreDellaLibreriaVaNelLogEMostraIlMessaggio()
        Using R As New Risponditore()
            ' The subfolder does not exist, so CreaFile fails and reports through GestioneErrore.
            NuovoFile(Path.Combine("manca", "x.xml"), 1)
            Assert.Contains("GestioneErrore: CreaFile", R.Messaggi.Single())
        End Using
        ' The same error is also appended to the log in the company folder.
        Assert.Contains("CreaFile", File.ReadAllText(Path.Combine(Cartella, "TDC2019.txt")))
    End Sub
End Class
