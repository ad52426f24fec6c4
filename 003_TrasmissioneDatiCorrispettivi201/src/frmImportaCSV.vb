Imports System.IO

Public Class frmImportaCSV

    Public Sub PrendiIDComunicazioneEdElenco(ByVal IDCOMUNICAZIONE As Long)
        If IDCOMUNICAZIONE <> 0 Then Me.Text = Me.Text & " - comunicazione nr. " & IDCOMUNICAZIONE
    End Sub

    Private Sub cmdImporta_Click(sender As Object, e As EventArgs) Handles cmdImporta.Click
        If OpenFileDialog.ShowDialog(Me) = DialogResult.OK Then
            ImportaCSV(OpenFileDialog.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Aggiunge alla comunicazione aperta (la maschera proprietaria) un rigo per ogni riga del file
    ''' dopo l'intestazione: giorno;imponibile;imposta;aliquota;natura. Le anomalie vanno nel log.
    ''' </summary>
    Private Sub ImportaCSV(ByVal NomeFile As String)
        Try
            Dim Modello As frmModello = CType(Owner, frmModello)
            ' The log is cleared first because the row checks only append to it, so ApriLog at the
            ' end shows only this import's anomalies.
            If File.Exists(CartellaLocale & "\" & NfileLOG) Then File.Delete(CartellaLocale & "\" & NfileLOG)

            Dim Righe As String() = File.ReadAllLines(NomeFile, System.Text.Encoding.Default)
            Dim Importate As Integer = 0
            ' Index 0 is the header; rows that are empty or hold only semicolons are skipped.
            For i As Integer = 1 To Righe.Length - 1
                If Righe(i).Replace(";", "").Trim = "" Then Continue For
                ' Four extra semicolons guarantee at least five fields: "12;100" becomes
                ' "12;100;;;;", whose missing amounts Importo turns into 0 and whose nature is
                ' empty.
                Dim Campi As String() = (Righe(i) & ";;;;").Split(";"c)
                Dim Imponibile As Decimal = Importo(Campi(1))
                Dim Imposta As Decimal = Importo(Campi(2))
                Dim Aliquota As Decimal = Importo(Campi(3))
                Dim Natura As String = Campi(4).Trim.ToUpper

                ' i is the index in the file, so the log's "Rigo 3" is the file's fourth line.
                Dim Errore As Boolean = ErroriControlloFormaleRighi(Imponibile, Imposta, Aliquota, Natura, i)
                ' Rows with anomalies are still added, only flagged; a day that CDate cannot read
                ' throws, ends the import there and leaves the earlier rows added.
                Modello.AggiungiRigoDaEsterno(CDate(Campi(0)), Imponibile, Imposta, Aliquota, Natura, Errore)
                Importate += 1
            Next

            MsgBox("Import terminato: " & Importate & " righi importati.", MsgBoxStyle.Information, "Controllo:")
            ApriLog()
        Catch ex As Exception
            GestioneERRORE(0, ex.Message, "ImportaCSV", False)
        End Try
    End Sub

    Private Function Importo(ByVal Testo As String) As Decimal
        If Testo.Trim = "" Then Return 0
        Return CDec(Testo)
    End Function

End Class
