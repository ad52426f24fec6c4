Imports System.Reflection
Imports Janus.Windows.GridEX

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Risponde alle finestre modali aperte dal codice: ai messaggi con il testo del pulsante, alle
''' finestre di scelta file con il percorso, alle altre maschere con un'azione (se no le chiude).
''' </summary>
Public Class Risponditore
    Implements IDisposable

    ''' <summary>
    ''' Fires on the UI thread, so it keeps ticking while a PerformClick is blocked inside a modal
    ''' dialog's message loop; that is how the answers reach dialogs opened synchronously by the
    ''' code under test.
    ''' </summary>
    Private WithEvents Orologio As New Timer With {.Interval = 50}
    ''' <summary>
    ''' Answers are used one per new modal form, in the order the forms appear, whatever their kind;
    ''' when the queue runs out each further form gets Nothing.
    ''' </summary>
    Private ReadOnly Risposte As Queue(Of Object)
    ''' <summary>
    ''' Remembers forms already answered, because a dialog stays visible for some ticks after its
    ''' click or close is posted and must not take a second answer.
    ''' </summary>
    Private ReadOnly Gestite As New HashSet(Of Form)
    Public ReadOnly Messaggi As New List(Of String)
    Public ReadOnly Maschere As New List(Of Form)

    ''' <summary>
    ''' The timer starts at once, so the object must be created before the action that opens the
    ''' dialogs, and disposed after it.
    ''' </summary>
    Public Sub New(ParamArray mRisposte As Object())
        Risposte = New Queue(Of Object)(mRisposte)
        Orologio.Start()
    End Sub

    Private Sub Orologio_Tick(sender As Object, e As EventArgs) Handles Orologio.Tick
        ' The last visible modal form is the most recently opened one, so a dialog opened from
        ' another modal dialog is answered first.
        Dim Modale As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If Modale Is Nothing OrElse Gestite.Contains(Modale) Then Exit Sub
        Gestite.Add(Modale)
        Dim Risposta As Object = If(Risposte.Count > 0, Risposte.Dequeue(), Nothing)
        ' Reads a private instance field by reflection; it throws if the field does not exist on
        ' the given type.
        Dim Campo = Function(o As Object, t As Type, n As String) t.GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
        Select Case Modale.GetType().Name
            Case "MessageBoxForm"
                ' The message text is recorded before choosing a button, so Messaggi lists every
                ' message in display order even when the answer does not match any button.
                Messaggi.Add(CStr(Campo(Modale, Modale.GetType(), "msgbox_text")))
                Dim Pulsanti = Modale.Controls.OfType(Of Button)().ToList()
                ' The answer is matched against button captions; for example "Cancel" picks the
                ' Cancel button, while no matching answer picks Yes if present, otherwise the
                ' first button.
                Dim Scelto = If(Pulsanti.Find(Function(b) b.Text = CStr(Risposta)), If(Pulsanti.Find(Function(b) b.Text = "Yes"), Pulsanti(0)))
                ' The click is posted rather than run here, so it executes from the dialog's own
                ' loop after this tick handler returns.
                Modale.BeginInvoke(Sub() Scelto.PerformClick())
            Case "DialogForm"
                ' For a file dialog the visible form is only the window; its owner field holds the
                ' FileDialog whose private controls receive the path.
                Dim Dialogo As Object = Campo(Modale, Modale.GetType(), "owner")
                CType(Campo(Dialogo, GetType(FileDialog), "fileNameComboBox"), ComboBox).Text = CStr(Risposta)
                Modale.BeginInvoke(Sub() CType(Campo(Dialogo, GetType(FileDialog), "openSaveButton"), Button).PerformClick())
            Case Else
                Maschere.Add(Modale)
                ' A string or missing answer is not an Action, so such a form is just closed
                ' without other work.
                Dim Azione = TryCast(Risposta, Action(Of Form))
                Modale.BeginInvoke(Sub()
                                       If Azione IsNot Nothing Then Azione(Modale)
                                       ' The form is always closed after the action, so an action
                                       ' must finish what it needs to do with the form before
                                       ' returning.
                                       Modale.Close()
                                   End Sub)
        End Select
    End Sub

    ''' <summary>
    ''' Stopping the timer is the only cleanup; Messaggi and Maschere stay readable after Dispose.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Orologio.Dispose()
    End Sub
End Class

''' <summary>
''' Ogni test parte da un database nuovo fatto da schema.sql con l'azienda 001, come all'avvio.
''' </summary>
Public MustInherit Class ProvaConDatabase
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder per test keeps database, log and output files of one test apart from every
    ''' other.
    ''' </summary>
    Protected ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), "tdc" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly FileDatabase As String = Path.Combine(Cartella, "tdc.db")

    Public Sub New()
        Directory.CreateDirectory(Cartella)
        ' The empty file exists before Open so the connection attaches to it rather than to a
        ' missing path.
        File.WriteAllBytes(FileDatabase, {})
        Base = New ADODB.Connection With {.ConnectionString = "Data Source=" & FileDatabase}
        Base.Open()
        ' The whole schema script is sent in a single Execute call.
        Base.Execute(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql")))
        ' Every test starts with company 001; tests needing another company insert it and switch
        ' CodiceAz themselves.
        Riga("AZIENDE", "CodiceAz", "001", "IdFiscaleIVA_IdPaese", "IT", "IdFiscaleIVA_IdCodice", "01234567890")
        CodiceAz = "001"
        CartellaLocale = Cartella
    End Sub

    ''' <summary>Aggiunge una riga alla tabella: coppie nome del campo, valore.</summary>
    Protected Sub Riga(ByVal Tabella As String, ParamArray CampiValori As Object())
        Dim rs As New ADODB.Recordset
        ' The WHERE 0 clause returns no rows, giving only the table's columns to AddNew against;
        ' the keyset cursor with optimistic locking allows the insert.
        rs.Open("SELECT * FROM " & Tabella & " WHERE 0", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rs.AddNew()
        ' Arguments are read in name, value pairs, so an odd count throws when reading the missing
        ' value at i + 1.
        For i As Integer = 0 To CampiValori.Length - 1 Step 2
            rs(CStr(CampiValori(i))).Value = CampiValori(i + 1)
        Next
        rs.Update()
        rs.Close()
    End Sub

    ''' <summary>Il campo V della prima riga della SELECT, con i parametri ?.</summary>
    Protected Function Valore(ByVal Testo As String, ParamArray Parametri As Object()) As Object
        Dim Cmd As New ADODB.Command With {.ActiveConnection = Base, .CommandText = Testo}
        For Each p As Object In Parametri
            ' Parameters bind positionally to the ? marks, in the order given.
            Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 1, p))
        Next
        Dim rs As New ADODB.Recordset
        rs.Open(Cmd)
        ' The query must alias its result as V; with no rows the result is Nothing.
        Valore = If(rs.EOF, Nothing, rs("V").Value)
        rs.Close()
    End Function

    ''' <summary>Una comunicazione salvata con i suoi righi "giorno;imponibile;imposta;aliquota;natura[;E]" (E: con anomalie).</summary>
    Protected Sub Comunicazione(ByVal ID As Integer, ByVal Periodo As String, ByVal Inviato As Boolean, ParamArray Righi As String())
        ' The errori flag of the header is True when any rigo ends with ";E".
        Riga("FRONTESPIZIO", "IDCOMUNICAZIONE", ID, "CodiceAZ", "001", "DataCreazione", #8/1/2019#, "INVIATO", Inviato, "TIPO", "DTE", "errori", Righi.Any(Function(r) r.EndsWith(";E")), "periodo", Periodo)
        For i As Integer = 0 To Righi.Length - 1
            Dim c As String() = Righi(i).Split(";"c)
            ' NRigoGiorno counts through the whole list, not per day: the third rigo gets 3;
            ' values are parsed with the current culture, so "50,5" becomes 50.5, and a sixth
            ' field such as "E" sets ERRORI.
            Riga("CORRISPETTIVO", "IDCOMUNICAZIONE", ID, "NRigoGiorno", i + 1, "Giorno", CDate(c(0)), "Imponibile", CDec(c(1)), "Imposta", CDec(c(2)), "Aliquota", CDec(c(3)), "Natura", c(4), "ERRORI", c.Length > 5)
        Next
    End Sub

    Protected Function NuovoFile(ByVal Nome As String, ByVal Progressivo As Long) As clsFilexmlFatture.clsFIleFattureXml
        NuovoFile = New clsFilexmlFatture.clsFIleFattureXml
        ' The library writes its error log into Cartella, which is where tests look for
        ' TDC2019.txt.
        NuovoFile.InizializzaDLL("Data Source=" & FileDatabase, "001", FileDatabase, Cartella, Cartella, "2019")
        NuovoFile.CreaFile(Progressivo, Path.Combine(Cartella, Nome))
    End Function

    Protected Function Apri(ByVal ID As Long, ByVal Periodo As String, Optional ByVal SolaLettura As Boolean = False) As frmModello
        Apri = New frmModello
        ' The tests pass ID 0 to get a new, empty communication for the given period.
        Apri.RichiamaModelloEsistente(ID, Periodo, SolaLettura)
        Apri.Show()
    End Function

    Protected Shared Function Inserisci(ByVal F As frmModello, ByVal Giorno As Date, ByVal Imponibile As Decimal, ByVal Imposta As Decimal, ByVal Aliquota As Decimal, ByVal Natura As String) As List(Of String)
        F.dtpGiorno.Value = Giorno
        F.txtImponibile.Value = Imponibile
        F.txtImposta.Value = Imposta
        F.txtAliquota.Value = Aliquota
        F.cmbNatura.SelectedValue = Natura
        ' No answers are queued, so any message after the click is answered with Yes or the first
        ' button and only recorded; an empty list means the rigo passed validation.
        Using R As New Risponditore()
            F.cmdInsRigo.PerformClick()
            Return R.Messaggi
        End Using
    End Function

    Protected Shared Function Comando(ByVal F As frmModello, ByVal Testo As String, ParamArray Risposte As Object()) As Risponditore
        Comando = New Risponditore(Risposte)
        ' The context menu is searched first, then the menu bar, then the button bar; a text found
        ' nowhere leaves Elemento as Nothing and the click throws.
        Dim Elemento As ToolStripItem = If(Voce(F.UiContextMenuLista.Items, Testo), If(Voce(F.UiCommandBarMenu.Items, Testo), Voce(F.UiCommandBarBottoni.Items, Testo)))
        ' Runs synchronously, so every dialog the command opens is answered and closed before the
        ' next line runs.
        Elemento.PerformClick()
        ' The returned object is already disposed but still holds the messages and forms it saw.
        Comando.Dispose()
    End Function

    Protected Shared Function Aperta(Of T As Form)() As T
        ' Nothing is returned when no visible form of that type is open.
        Return Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) f.Visible)
    End Function

    Protected Shared Function Righe(ByVal Griglia As GridEX) As List(Of String)
        ' The first cell of each row is skipped and the rest joined with ";", for example
        ' "1;03/07/2019 00:00:00;100;22;22;;False".
        Return Griglia.GetRows().Select(Function(r) String.Join(";", r.Cells.Cast(Of DataGridViewCell).Skip(1).Select(Function(c) Convert.ToString(c.Value)))).ToList()
    End Function

    ''' <summary>La voce di menu o di barra con quel testo, dovunque stia.</summary>
    Protected Shared Function Voce(ByVal Elementi As ToolStripItemCollection, ByVal Testo As String) As ToolStripItem
        ' Depth-first: an item's drop-down is searched before its later siblings, and the first
        ' match wins.
        For Each Elemento As ToolStripItem In Elementi
            If Elemento.Text = Testo Then Return Elemento
            If TypeOf Elemento Is ToolStripDropDownItem Then
                Dim Trovata = Voce(CType(Elemento, ToolStripDropDownItem).DropDownItems, Testo)
                If Trovata IsNot Nothing Then Return Trovata
            End If
        Next
        Return Nothing
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        ' Four No answers decline save prompts raised while forms close.
        Using New Risponditore("No", "No", "No", "No")
            ' The snapshot is taken first because closing forms changes OpenForms; newest forms
            ' close first.
            For Each F As Form In Application.OpenForms.Cast(Of Form).Reverse().ToArray()
                F.Close()
                ' Lets each close finish before the next form is closed.
                Application.DoEvents()
            Next
        End Using
        Base.Close()
        ' Reset so the unlocked zip set by one test does not carry into the next.
        Chilkat.Zip.SbloccatoDaTest = False
    End Sub
End Class
