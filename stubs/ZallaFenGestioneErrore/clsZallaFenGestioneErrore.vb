' Sostituto della libreria della finestra di errore, che qui non si può avere: mostra il messaggio e
' chiede se continuare.
Public Class clsZallaFenGestioneErrore

    ''' <summary>Restituisce "Y" se l'utente sceglie di continuare, "N" altrimenti.</summary>
    Public Function GestioneErroreRest_Y_N(ByVal Messaggio As String) As String
        If MsgBox(Messaggio & vbCrLf & vbCrLf & "Vuoi continuare?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Errore") = MsgBoxResult.Yes Then
            Return "Y"
        End If
        Return "N"
    End Function

End Class
