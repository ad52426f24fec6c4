''' <summary>
''' Lists the company's communications from FRONTESPIZIO and lets the user open one or start a new
''' one for a chosen month. The grid is rebuilt whenever the form becomes visible, so showing it
''' again, as frmInvioTelematico does on closing, refreshes it. Other forms take over by hiding it,
''' not closing it, since Main runs the application on it.
''' </summary>
Public Class frmGestioneModello
    Private Shared ReadOnly Mesi As String() = {"Gennaio", "Febbraio", "Marzo", "Aprile", "Maggio", "Giugno", "Luglio", "Agosto", "Settembre", "Ottobre", "Novembre", "Dicembre"}

    Private Sub frmGestioneModello_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' I periodi che frmModello.SettaDatePerido conosce: da luglio 2019 a dicembre 2020
        For Anno As Integer = 2019 To 2020
            ' 2019 starts at July and 2020 at January, giving 6 + 12 = 18 periods; Mesi(Mese - 1)
            ' maps month 7 to "Luglio", so the first item is "2019 - Luglio".
            For Mese As Integer = If(Anno = 2019, 7, 1) To 12
                ' Text and value are the same string, so the period given to a new frmModello
                ' reads like "2020 - Marzo".
                cmbPeriodo.Items.Add(Anno & " - " & Mesi(Mese - 1), Anno & " - " & Mesi(Mese - 1))
            Next
        Next
        cmbPeriodo.SelectedIndex = 0
    End Sub

    Private Sub frmGestioneModello_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then CaricaElenco()
    End Sub

    Private Sub CaricaElenco()
        ' On any error the handler logs it and asks the user: any answer but "N" resumes at the
        ' statement after the failing one, while "N" ends the whole program.
        On Error GoTo errlabel

        grdComunicazioni.ClearItems()

        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = Base
        Cmd.CommandText = "SELECT * FROM FRONTESPIZIO WHERE CodiceAZ=? ORDER BY IDCOMUNICAZIONE"
        ' The size is kept at least 1 because an empty company code has length 0.
        Cmd.Parameters.Append(Cmd.CreateParameter("CodiceAz", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(CodiceAz)), CodiceAz))

        Dim rs As New ADODB.Recordset
        rs.Open(Cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Do While rs.EOF = False
            Dim rg As Janus.Windows.GridEX.GridEXRow = grdComunicazioni.AddItem()
            rg.BeginEdit()
            rg.Cells("IDCOMUNICAZIONE").Value = rs("IDCOMUNICAZIONE").Value
            rg.Cells("periodo").Value = rs("periodo").Value
            rg.Cells("DataCreazione").Value = rs("DataCreazione").Value
            rg.Cells("INVIATO").Value = rs("INVIATO").Value
            rg.Cells("errori").Value = rs("errori").Value
            rg.EndEdit()
            rs.MoveNext()
        Loop
        rs.Close()

        Exit Sub
errlabel:
        If GestioneERRORE(Err.Number, Err.Description, Me.Text & " CaricaElenco", False) <> "N" Then
            Resume Next
        End If
        End
    End Sub

    Private Sub ApriComunicazione()
        If grdComunicazioni.RowCount = 0 Then Exit Sub

        ' Una comunicazione inviata si apre in sola lettura
        Dim rg As Janus.Windows.GridEX.GridEXRow = grdComunicazioni.SelectedItems(0).GetRow
        Dim F As New frmModello
        ' Equals matches only a value equal to True, so a null INVIATO opens the communication as
        ' editable.
        F.RichiamaModelloEsistente(rg.Cells("IDCOMUNICAZIONE").Value, rg.Cells("periodo").Value, Equals(rg.Cells("INVIATO").Value, True))
        F.Show()
        Me.Hide()
    End Sub

    Private Sub cmdApri_Click(sender As Object, e As EventArgs) Handles cmdApri.Click
        ApriComunicazione()
    End Sub

    Private Sub grdComunicazioni_RowDoubleClick(sender As Object, e As Janus.Windows.GridEX.RowActionEventArgs) Handles grdComunicazioni.RowDoubleClick
        ApriComunicazione()
    End Sub

    Private Sub cmdNuova_Click(sender As Object, e As EventArgs) Handles cmdNuova.Click
        Dim F As New frmModello
        F.RichiamaModelloEsistente(0, cmbPeriodo.SelectedValue, False)
        F.Show()
        Me.Hide()
    End Sub

    Private Sub cmdImporta_Click(sender As Object, e As EventArgs) Handles cmdImporta.Click
        Dim F As New frmImportGenerale
        F.ShowDialog(Me)
    End Sub
End Class
