Imports System.Globalization
Imports System.Xml

Module basVariabili
    ' Impostati da InizializzaDLL
    Public Base As ADODB.Connection
    Public BaseConnStr As String = ""
    Public CodAnaAzienda As String = ""
    Public CartellaDtb As String = ""
    Public PathAlllegati As String = ""
    Public CartellaProgramma As String = ""
    Public ANNOMDELLO As String = ""

    ' Documento in costruzione: CreaFile lo carica, i CreaFile... lo salvano in NomeFileXml
    Public docXMLFatture As XmlDocument
    Public NomeFileXml As String = ""

    ''' <summary>
    ''' Data nel formato dello schema XML: aaaa-mm-gg.
    ''' </summary>
    Public Function FormattaData(ByVal Data As Date) As String
        Return Data.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Importo con due decimali e il punto, come vuole lo schema (2.78, 22.00, 0.50).
    ''' </summary>
    Public Function FormattaNr(ByVal Numero As Decimal) As String
        Return Numero.ToString("0.00", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Letterale data di Jet (#mm/gg/aaaa#) dal testo di una data.
    ''' </summary>
    Public Function DQ(ByVal Data As String) As String
        Return "#" & CDate(Data).ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#"
    End Function
End Module
