''' <summary>
''' Records each error by appending one line to a log file in the attachments folder and, unless
''' SenzaMessaggio is True, shows the message through an external error-handling class.
''' </summary>
Module basGestioneErrore
    Public Sub GestioneErroreNet(ByVal Numero As Integer, ByVal Descrizione As String, ByVal Dadove As String, Optional ByVal SenzaMessaggio As Boolean = False)
        Try
            Dim Msg As String

            ' Chr(13) separates the lines of the popup. The release number is read from the
            ' registry and defaults to 1.0.0.
            Msg = "Programma: TDC 2019 " + Chr(13) + "Rel.: " + GetSetting("TDC2019", "Costanti", "Rel", "1.0.0") + Chr(13) + "GestioneErrore: " + Dadove + Chr(13) + "Errore: " & Numero & ", " & Descrizione & ""

            ' AppendText creates the file if it is absent; the folder comes from PathAlllegati, so
            ' that value must be set before any error is logged.
            Dim fs As System.IO.StreamWriter = System.IO.File.AppendText(clsFilexmlFatture.PathAlllegati & "\TDC2019.txt")
            Dim Riga As String

            ' Holds the number, text, source, the SenzaMessaggio flag as True or False, and the
            ' current date and time.
            Riga = "Errore nr." & Numero & ", " & Descrizione & " " & Dadove & "  try:" & SenzaMessaggio & " " & Today & " " & TimeOfDay
            fs.WriteLine(Riga)
            fs.Flush()
            fs.Close()


            If SenzaMessaggio = False Then
                Dim err As ZallaFenGestioneErrore.clsZallaFenGestioneErrore = New ZallaFenGestioneErrore.clsZallaFenGestioneErrore

                err.GestioneErroreRest_Y_N(Msg)
                err = Nothing
            End If
        Catch ex As Exception
            ' Any failure while logging or showing, such as an unset folder, ends in this generic
            ' box, so the handler itself never throws.
            MsgBox("Errore imprevisto.", MsgBoxStyle.Critical, "Controllo:")
        End Try
    End Sub

End Module
