Imports System.IO

Module basGenerale
    Public Base As ADODB.Connection
    Public CodiceAz As String = ""
    ' Cartella del database: vi si scrivono il log dell'importazione (NfileLOG) e quello degli errori
    Public CartellaLocale As String = ""
    Public NfileLOG As String = "LogImportazione.txt"
    Public LimiteMB As Integer

    ''' <summary>
    ''' Avvio: TrasmissioneDatiCorrispettivi2019.exe file_database codice_azienda
    ''' </summary>
    Public Sub Main(ByVal Argomenti As String())
        Application.EnableVisualStyles()
        If Argomenti.Length < 2 Then
            MsgBox("Uso: TrasmissioneDatiCorrispettivi2019.exe <file database> <codice azienda>", MsgBoxStyle.Information, "Controllo:")
            Exit Sub
        End If
        Base = New ADODB.Connection
        Base.ConnectionString = "Data Source=" & Path.GetFullPath(Argomenti(0))
        Base.Open()
        CodiceAz = Argomenti(1)
        CartellaLocale = Path.GetDirectoryName(Path.GetFullPath(Argomenti(0)))
        Application.Run(frmGestioneModello)
    End Sub

    ''' <summary>
    ''' Scrive l'errore nel log e, se richiesto, chiede se continuare: restituisce "Y" oppure "N".
    ''' </summary>
    Public Function GestioneERRORE(ByVal Numero As Integer, ByVal Descrizione As String, ByVal Dadove As String, Optional ByVal SenzaMessaggio As Boolean = False) As String
        GestioneERRORE = "Y"
        Try
            Dim Msg As String = "Programma: TDC 2019 " & Chr(13) & "Rel.: " & Application.ProductVersion & Chr(13) & "GestioneErrore: " & Dadove & Chr(13) & "Errore: " & Numero & ", " & Descrizione

            Dim fs As StreamWriter = File.AppendText(CartellaLocale & "\TDC2019.txt")
            fs.WriteLine("Errore nr." & Numero & ", " & Descrizione & " " & Dadove & "  try:" & SenzaMessaggio & " " & Today & " " & TimeOfDay)
            fs.Close()

            If SenzaMessaggio = False Then
                GestioneERRORE = New ZallaFenGestioneErrore.clsZallaFenGestioneErrore().GestioneErroreRest_Y_N(Msg)
            End If
        Catch ex As Exception
            MsgBox("Errore imprevisto.", MsgBoxStyle.Critical, "Controllo:")
        End Try
    End Function

    ''' <summary>
    ''' Il numero della nuova comunicazione: il primo dopo quelli già presenti.
    ''' </summary>
    Public Function TrovaIDContatore() As Long
        TrovaIDContatore = 1
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT MAX(IDCOMUNICAZIONE) AS ULTIMO FROM FRONTESPIZIO", Base, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If rs.EOF = False AndAlso IsDBNull(rs("ULTIMO").Value) = False Then
            TrovaIDContatore = rs("ULTIMO").Value + 1
        End If
        rs.Close()
    End Function

    ''' <summary>
    ''' Dalla data letta dal file (aaaa-mm-gg o già nel formato locale) al testo gg/mm/aaaa per CDate.
    ''' </summary>
    Public Function FormattaDataAlContrario(ByVal Data As String) As String
        If Data Like "####-##-##*" Then
            Return Mid(Data, 9, 2) & "/" & Mid(Data, 6, 2) & "/" & Left(Data, 4)
        End If
        Return FormatDateTime(CDate(Data), DateFormat.ShortDate)
    End Function

    ''' <summary>
    ''' I controlli formali del rigo (come ControlloFormaleRigo) senza messaggi: ogni anomalia va nel
    ''' log dell'importazione. Restituisce True se il rigo ha anomalie.
    ''' </summary>
    Public Function ErroriControlloFormaleRighi(ByVal Imponibile As Decimal, ByVal Imposta As Decimal, ByVal Aliquota As Decimal, ByVal Natura As String, ByVal Rigo As Integer) As Boolean
        Dim Errori As New List(Of String)

        If Imponibile + Imposta + Aliquota = 0 Then
            Errori.Add("Inserire almeno un importo.")
        Else
            If Aliquota = 0 And Len(Natura) = 0 Then
                Errori.Add("Codice errore 00400 in caso di aliquota a 0, il campo natura è obbligatorio.")
            End If
            If Aliquota > 0 And Len(Natura) > 0 And Natura <> "N7" Then
                Errori.Add("Codice errore 00401 in caso di aliquota diversa da 0, il campo natura non deve essere compilato.")
            End If
            If Aliquota <> 0 And Aliquota < 1 Then
                Errori.Add("Codice errore 00424 aliquota non indicata in termini di percentuali.")
            End If
            If Controllo00434(Aliquota, Imposta, Imponibile) = False Then
                Errori.Add("Codice errore 00434 imposta e aliquota non coerenti.")
            End If
            Select Case Natura
                Case "", "N1", "N2", "N3", "N4", "N5", "N6", "N7"
                Case Else
                    Errori.Add("Natura non valida, valori ammessi N1 N2 N3 N4 N5 N6 N7.")
            End Select
        End If

        For Each Errore As String In Errori
            File.AppendAllText(CartellaLocale & "\" & NfileLOG, "Rigo " & Rigo & ": " & Errore & Environment.NewLine)
        Next
        Return Errori.Count > 0
    End Function

    ''' <summary>
    ''' L'imposta è coerente se differisce da imponibile × aliquota / 100 al più di un euro, la
    ''' tolleranza dell'Agenzia.
    ''' </summary>
    Public Function Controllo00434(ByVal Aliquota As Decimal, ByVal Imposta As Decimal, ByVal Imponibile As Decimal) As Boolean
        Return Math.Abs(Imposta - Imponibile * Aliquota / 100) <= 1
    End Function

    ''' <summary>
    ''' Mostra il log dell'ultima importazione, se ha scritto anomalie.
    ''' </summary>
    Public Sub ApriLog()
        If File.Exists(CartellaLocale & "\" & NfileLOG) Then
            MsgBox(File.ReadAllText(CartellaLocale & "\" & NfileLOG), MsgBoxStyle.Exclamation, "Anomalie dell'importazione")
        End If
    End Sub

    ''' <summary>
    ''' Apre l'indirizzo nel browser predefinito.
    ''' </summary>
    Public Sub ApriLink(ByVal Indirizzo As String)
        Try
            ' Fuori da Windows il browser predefinito si apre con xdg-open
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Process.Start("xdg-open", Indirizzo)
            Else
                Process.Start(Indirizzo)
            End If
        Catch ex As Exception
            GestioneERRORE(0, ex.Message, "ApriLink", False)
        End Try
    End Sub
End Module
