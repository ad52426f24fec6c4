' Sostituto del componente zip commerciale (Chilkat.Zip), che qui non si può avere: apre ed estrae
' davvero l'archivio con System.IO.Compression. Lo sblocco della licenza resta in vigore: nessun
' codice lo supera; solo un test può sbloccarlo, tramite il campo Friend SbloccatoDaTest.
Imports System.IO
Imports System.IO.Compression

Public Class PercentDoneEventArgs
    Inherits EventArgs
End Class

Public Class Zip
    ' Lo impostano solo i test (InternalsVisibleTo): il programma non ha modo di farlo
    Friend Shared SbloccatoDaTest As Boolean = False

    Private NomeZip As String = ""

    Public Property EnableEvents As Boolean
    Public Property LastErrorText As String = ""

    Public Event OnPercentDone(ByVal sender As Object, ByVal args As PercentDoneEventArgs)

    Public Function UnlockComponent(ByVal CodiceSblocco As String) As Boolean
        If SbloccatoDaTest Then Return True
        LastErrorText = "Componente zip bloccato: licenza non valida, l'importazione da file zip non è disponibile."
        Return False
    End Function

    Public Function OpenZip(ByVal NomeFile As String) As Boolean
        If Not SbloccatoDaTest Then
            LastErrorText = "Componente zip bloccato."
            Return False
        End If
        If Not File.Exists(NomeFile) Then
            LastErrorText = "File zip non trovato: " & NomeFile
            Return False
        End If
        NomeZip = NomeFile
        Return True
    End Function

    ''' <summary>Estrae tutto l'archivio nella cartella; restituisce i file estratti, -1 in caso di errore.</summary>
    Public Function Unzip(ByVal Cartella As String) As Integer
        Try
            If Not SbloccatoDaTest Then Throw New InvalidOperationException("Componente zip bloccato.")
            Dim Estratti As Integer = 0
            Using Archivio As ZipArchive = ZipFile.OpenRead(NomeZip)
                For Each Voce As ZipArchiveEntry In Archivio.Entries
                    Dim Destinazione As String = Path.Combine(Cartella, Voce.FullName)
                    Directory.CreateDirectory(Path.GetDirectoryName(Destinazione))
                    If Voce.Name <> "" Then
                        Voce.ExtractToFile(Destinazione, True)
                        Estratti += 1
                    End If
                    If EnableEvents Then RaiseEvent OnPercentDone(Me, New PercentDoneEventArgs)
                Next
            End Using
            Return Estratti
        Catch ex As Exception
            LastErrorText = ex.Message
            Return -1
        End Try
    End Function
End Class
