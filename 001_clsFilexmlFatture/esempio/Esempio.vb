Imports System.IO

''' <summary>
''' Esempio d'uso di clsFilexmlFatture: il file DTE di una comunicazione e un file di annullamento.
''' Esempio.exe file_database codice_azienda id_comunicazione id_file posizione
''' </summary>
Module Esempio
    ''' <summary>
    ''' A non-numeric communication number makes CLng throw before any file is written.
    ''' </summary>
    Sub Main(ByVal Argomenti As String())
        ' All five arguments are required; with fewer, only the usage line is printed and nothing
        ' is opened or written.
        If Argomenti.Length < 5 Then
            Console.WriteLine("Uso: Esempio.exe <file database> <codice azienda> <id comunicazione> <id file da annullare> <posizione>")
            Exit Sub
        End If
        Dim Database As String = Path.GetFullPath(Argomenti(0))
        Dim Cartella As String = Path.GetDirectoryName(Database)
        Dim ID As Long = CLng(Argomenti(2))

        Dim FileXml As New clsFilexmlFatture.clsFIleFattureXml
        FileXml.InizializzaDLL("Data Source=" & Database, Argomenti(1), Database, Cartella, AppDomain.CurrentDomain.BaseDirectory, "2019")

        Dim FileDTE As String = Path.Combine(Cartella, "DTE_" & ID & ".xml")
        ' Each output file needs its own CreaFile first: CreaFile loads the document and the
        ' CreaFile... call after it saves it into NomeFileXml, which is why the ANN file repeats
        ' the pair.
        FileXml.CreaFile(ID, FileDTE)
        FileXml.CreaFileFattureXMLDTE(ID, ID)
        Console.WriteLine("File DTE: " & FileDTE)

        Dim FileANN As String = Path.Combine(Cartella, "ANN_" & ID & ".xml")
        FileXml.CreaFile(ID, FileANN)
        FileXml.CreaFileAnnullamento(ID, ID, Argomenti(3), CLng(Argomenti(4)))
        Console.WriteLine("File ANN: " & FileANN)
    End Sub
End Module
