Imports System.IO

Public Class frmInvioTelematico

    Private Sub frmInvioTelematico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CaricaElenco()
    End Sub

    Private Sub CaricaElenco()
        Try
            grdDaInviare.ClearItems()

            Dim Cmd As New ADODB.Command
            Cmd.ActiveConnection = Base
            ' Only the company's communications not yet marked as sent are listed.
            Cmd.CommandText = "SELECT * FROM FRONTESPIZIO WHERE CodiceAZ=? AND NOT INVIATO ORDER BY IDCOMUNICAZIONE"
            Cmd.Parameters.Append(Cmd.CreateParameter("CodiceAz", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(CodiceAz)), CodiceAz))

            Dim rs As New ADODB.Recordset
            rs.Open(Cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            Do While rs.EOF = False
                Dim rg As Janus.Windows.GridEX.GridEXRow = grdDaInviare.AddItem()
                rg.Cells("IDCOMUNICAZIONE").Value = rs("IDCOMUNICAZIONE").Value
                rg.Cells("periodo").Value = rs("periodo").Value
                rg.Cells("DataCreazione").Value = rs("DataCreazione").Value
                rg.Cells("errori").Value = rs("errori").Value
                rs.MoveNext()
            Loop
            rs.Close()
        Catch ex As Exception
            GestioneERRORE(0, ex.Message, Me.Text & " CaricaElenco", False)
        End Try
    End Sub

    Private Sub cmdCreaFile_Click(sender As Object, e As EventArgs) Handles cmdCreaFile.Click
        If grdDaInviare.RowCount = 0 Then Exit Sub

        Dim rg As Janus.Windows.GridEX.GridEXRow = grdDaInviare.SelectedItems(0).GetRow
        ' The suggested name follows the communication number, for example DTE_12.xml.
        SaveFileDialog.FileName = "DTE_" & rg.Cells("IDCOMUNICAZIONE").Value & ".xml"
        If SaveFileDialog.ShowDialog(Me) = DialogResult.OK Then
            CreaFileXml(rg.Cells("IDCOMUNICAZIONE").Value, rg.Cells("periodo").Value, SaveFileDialog.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Scrive il file DTE della comunicazione (il suo numero fa da ProgressivoInvio) e, se il file
    ''' è stato scritto, la segna come inviata.
    ''' </summary>
    Private Sub CreaFileXml(ByVal ID As Long, ByVal Periodo As String, ByVal NomeFile As String)
        Try
            Dim FileXml As New clsFilexmlFatture.clsFIleFattureXml
            ' An old file is removed first, so the existence check after the DTE call reflects
            ' only what this run wrote.
            If File.Exists(NomeFile) Then File.Delete(NomeFile)
            ' The database path is the connection string minus its "Data Source=" prefix, as Main
            ' built it; the year is the period's first four characters, so "2019 - Luglio" gives
            ' "2019".
            FileXml.InizializzaDLL(Base.ConnectionString, CodiceAz, Mid(Base.ConnectionString, Len("Data Source=") + 1), CartellaLocale, Application.StartupPath, Strings.Left(Periodo, 4))
            ' CreaFile loads the document and CreaFileFattureXMLDTE saves it into the chosen file;
            ' the communication number is passed as both of its arguments.
            FileXml.CreaFile(ID, NomeFile)
            FileXml.CreaFileFattureXMLDTE(ID, ID)
            ' No file means nothing was written: the communication stays unsent and no message is
            ' shown.
            If Not File.Exists(NomeFile) Then Exit Sub

            Dim Cmd As New ADODB.Command
            Cmd.ActiveConnection = Base
            Cmd.CommandText = "SELECT * FROM FRONTESPIZIO WHERE IDCOMUNICAZIONE=?"
            Cmd.Parameters.Append(Cmd.CreateParameter("IDCOMUNICAZIONE", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, ID))
            Dim rs As New ADODB.Recordset
            ' An optimistic lock is needed for the update below; a read-only recordset cannot
            ' write INVIATO.
            rs.Open(Cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.EOF = False Then
                rs("INVIATO").Value = True
                rs.Update()
            End If
            rs.Close()

            MsgBox("Creato il file " & NomeFile & "." & vbCrLf & "La comunicazione risulta inviata.", MsgBoxStyle.Information, "Controllo:")
            ' Reloading drops the communication just marked, since the list shows only unsent
            ' ones.
            CaricaElenco()
        Catch ex As Exception
            ' If an error comes after the file is written but before the update, the file remains
            ' while the communication stays unsent.
            GestioneERRORE(0, ex.Message, Me.Text & " CreaFileXml", False)
        End Try
    End Sub

    Private Sub frmInvioTelematico_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Showing the main form again reloads its list through its VisibleChanged handler.
        frmGestioneModello.Show()
    End Sub
End Class
