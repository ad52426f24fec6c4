' Builds the content of the shared docXMLFatture document, which is loaded beforehand with only an
' XML declaration and an empty root element. A header step, CreaIntestazione12DTE or
' CreaAnnullamento, stores the root in NodoPadre and appends DatiFatturaHeader to it.
' CreaCorpo12DTE then hangs a DTE block on that same NodoPadre: seller VAT identifiers come from
' AZIENDE, and each distinct day of CORRISPETTIVO rows becomes one body. CreaRettifica appends to
' NodoPadre's second child, so a header step must also run before it.
Imports ADODB
Imports System
Imports System.Xml

Module basCreaXMLFile
    ''' <summary>
    ''' Scratch holder for the element being built; every routine overwrites it before appending, so
    ''' it carries nothing from one call to the next.
    ''' </summary>
    Dim Elemento1 As XmlNode
    ''' <summary>
    ''' Root element of docXMLFatture, set by the two header routines and read by CreaCorpo12DTE and
    ''' CreaRettifica; those two hit a null reference if no header routine ran first.
    ''' </summary>
    Dim NodoPadre As XmlNode

    Public Sub CreaIntestazione12DTE(ByVal NrProgressivo As Long, ByVal IDCOMUNICAZIONE As Long)
        Try
            NodoPadre = Nothing

            Dim Nodo1 As XmlNode
            Nodo1 = docXMLFatture.CreateNode("element", "DatiFatturaHeader", "")


            ' Index 1 is the root: the loaded skeleton holds the XML declaration at index 0, and
            ' the line breaks around the root are not kept by a default Load.
            NodoPadre = docXMLFatture.ChildNodes(1)

            NodoPadre.AppendChild(Nodo1)

            Elemento1 = docXMLFatture.CreateElement("ProgressivoInvio")
            ' The Long becomes text by implicit conversion, so 1126374599 is written as
            ' "1126374599".
            Elemento1.InnerText = NrProgressivo
            Nodo1.AppendChild(Elemento1)

        Catch ex As Exception
            ' The error is logged and shown but not returned, so the caller goes on to build the
            ' body anyway.
            GestioneErroreNet(0, ex.Message, "CreaIntestazione", False)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True once the whole DTE block is built and False after any exception; the caller
    ''' deletes the file on False.
    ''' </summary>
    Public Function CreaCorpo12DTE(ByVal Nrprogressivo As Long, ByVal IDCOMUNICAZIONE As Long) As Boolean
        Try

            Dim DTE As XmlNode
            Dim CedentePrestatoreDTE As XmlNode
            Dim IdentificativiFiscali As XmlNode
            Dim IdFiscaleIVA As XmlNode

            Dim CessionarioCommittenteDTE As XmlNode
            Dim IdentificativiFiscali2 As XmlNode
            Dim IdFiscaleIVA2 As XmlNode


            DTE = docXMLFatture.CreateNode("element", "DTE", "")
            CedentePrestatoreDTE = docXMLFatture.CreateNode("element", "CedentePrestatoreDTE", "")
            IdentificativiFiscali = docXMLFatture.CreateNode("element", "IdentificativiFiscali", "")
            IdFiscaleIVA = docXMLFatture.CreateNode("element", "IdFiscaleIVA", "")

            CessionarioCommittenteDTE = docXMLFatture.CreateNode("element", "CessionarioCommittenteDTE", "")
            IdentificativiFiscali2 = docXMLFatture.CreateNode("element", "IdentificativiFiscali", "")
            IdFiscaleIVA2 = docXMLFatture.CreateNode("element", "IdFiscaleIVA", "")

            Dim Nodo1, Nodo2, Nodo3, Nodo4 As XmlNode

            Dim rsa, RSD As New Recordset

            ' DTE is attached before it is filled; its children still reach the document because
            ' the attached node is the same object that is filled below.
            NodoPadre.AppendChild(DTE)
            ''' CEDENTE/PRESTATORE

            rsa = New Recordset
            ' Single quotes in the company code are doubled so the value stays one SQL literal,
            ' e.g. AB'C becomes AB''C.
            rsa.Open("SELECT * FROM AZIENDE WHERE CodiceAz='" & Replace(CodAnaAzienda, "'", "''") & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            ' With no matching company IdFiscaleIVA stays empty, and the later cleanup strips it
            ' along with each ancestor that becomes empty as a result.
            If Not rsa.EOF Then

                Elemento1 = docXMLFatture.CreateElement("IdPaese")

                ' A null column leaves an empty IdPaese in place, which the cleanup removes before
                ' saving.
                If Not IsDBNull(rsa("IdFiscaleIVA_IdPaese").Value) Then
                    Elemento1.InnerText = rsa("IdFiscaleIVA_IdPaese").Value
                End If
                IdFiscaleIVA.AppendChild(Elemento1)

                Elemento1 = docXMLFatture.CreateElement("IdCodice")
                If Not IsDBNull(rsa("IdFiscaleIVA_IdCodice").Value) Then
                    Elemento1.InnerText = rsa("IdFiscaleIVA_IdCodice").Value
                End If

                IdFiscaleIVA.AppendChild(Elemento1)

            End If
            rsa.Close()
            rsa = Nothing


            IdentificativiFiscali.AppendChild(IdFiscaleIVA)
            CedentePrestatoreDTE.AppendChild(IdentificativiFiscali)

            DTE.AppendChild(CedentePrestatoreDTE)


            ''CESSIONARIO/COMMITTENTE
            '<IdentificativiFiscali>
            '<IdFiscaleIVA>
            '<IdPaese>XX</IdPaese>
            '<IdCodice>COR10</IdCodice>
            '</IdFiscaleIVA>
            '</IdentificativiFiscali>
            '</CessionarioCommittenteDTE>

            Elemento1 = docXMLFatture.CreateElement("IdPaese")
            ' The buyer side always gets these fixed identifiers, whatever the data holds.
            Elemento1.InnerText = "XX"

            IdFiscaleIVA2.AppendChild(Elemento1)
            Elemento1 = docXMLFatture.CreateElement("IdCodice")
            Elemento1.InnerText = "COR10"
            IdFiscaleIVA2.AppendChild(Elemento1)

            IdentificativiFiscali2.AppendChild(IdFiscaleIVA2)
            CessionarioCommittenteDTE.AppendChild(IdentificativiFiscali2)

            DTE.AppendChild(CessionarioCommittenteDTE)
            ''' DATI FATTURA

            rsa = New Recordset
            ' Grouping on GIORNO returns each day once, in date order, and each day becomes one
            ' DatiFatturaBodyDTE.
            rsa.Open("SELECT GIORNO FROM CORRISPETTIVO WHERE IDCOMUNICAZIONE=" & IDCOMUNICAZIONE & " GROUP BY GIORNO ORDER BY GIORNO", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            Do While Not rsa.EOF
                Nodo1 = docXMLFatture.CreateNode("element", "DatiFatturaBodyDTE", "")

                Nodo2 = docXMLFatture.CreateNode("element", "DatiGenerali", "")
                Elemento1 = docXMLFatture.CreateElement("TipoDocumento")
                ' Every body is typed TD12 and numbered 1.
                Elemento1.InnerText = "TD12"
                Nodo2.AppendChild(Elemento1)

                Elemento1 = docXMLFatture.CreateElement("Data")
                Elemento1.InnerText = FormattaData(rsa("GIORNO").Value)
                Nodo2.AppendChild(Elemento1)

                Elemento1 = docXMLFatture.CreateElement("Numero")
                Elemento1.InnerText = "1"
                Nodo2.AppendChild(Elemento1)

                Nodo1.AppendChild(Nodo2)


                '<DatiRiepilogo>
                '<ImponibileImporto>2.78</ImponibileImporto>
                '<DatiIVA>
                '<Imposta>0.5</Imposta>
                '<Aliquota>22.00</Aliquota>
                '</DatiIVA>
                '</DatiRiepilogo>

                RSD = New Recordset
                ' Re-reads every row of the current day; each row becomes one DatiRiepilogo, so a
                ' day with one row at 22 and one at 10 gives two summaries in the same body.
                RSD.Open("SELECT * FROM CORRISPETTIVO WHERE IDCOMUNICAZIONE=" & IDCOMUNICAZIONE & " AND GIORNO=" & DQ(rsa("GIORNO").Value & ""), Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
                Do While Not RSD.EOF

                    Nodo3 = docXMLFatture.CreateNode("element", "DatiRiepilogo", "")
                    Elemento1 = docXMLFatture.CreateElement("ImponibileImporto")
                    ' A null amount makes CDec throw. The catch then logs it and returns False,
                    ' so the caller saves no file.
                    Elemento1.InnerText = FormattaNr(CDec(RSD("Imponibile").Value))
                    Nodo3.AppendChild(Elemento1)

                    Nodo4 = docXMLFatture.CreateNode("element", "DatiIVA", "")
                    Elemento1 = docXMLFatture.CreateElement("Imposta")
                    Elemento1.InnerText = FormattaNr(CDec(RSD("Imposta").Value))
                    Nodo4.AppendChild(Elemento1)

                    Elemento1 = docXMLFatture.CreateElement("Aliquota")
                    Elemento1.InnerText = FormattaNr(CDec(RSD("Aliquota").Value))
                    Nodo4.AppendChild(Elemento1)

                    Nodo3.AppendChild(Nodo4)
                    ' Natura is written only for a zero rate with a non-empty code: Aliquota 22
                    ' with a Natura value writes none, while Aliquota 0 with a value writes it
                    ' after DatiIVA.
                    If Not IsDBNull(RSD("Natura").Value) Then
                        If Len(RSD("Natura").Value) > 0 Then
                            If CDec(RSD("Aliquota").Value) = 0 Then

                                Elemento1 = docXMLFatture.CreateElement("Natura")
                                Elemento1.InnerText = RSD("Natura").Value

                                Nodo3.AppendChild(Elemento1)
                            End If
                        End If
                    End If

                    Nodo1.AppendChild(Nodo3)
                    RSD.MoveNext()
                Loop
                RSD.Close()
                RSD = Nothing

                ' Bodies are nested inside CessionarioCommittenteDTE, after its
                ' IdentificativiFiscali.
                CessionarioCommittenteDTE.AppendChild(Nodo1)
                rsa.MoveNext()
            Loop
            rsa.Close()
            rsa = Nothing
            Return True

        Catch ex As Exception
            ' After logging, False makes CreaFileFattureXMLDTE delete the file instead of saving
            ' it.
            GestioneErroreNet(0, ex.Message, "CreaCorpoTDE", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Builds a cancellation: a header with ProgressivoInvio and an optional Dichiarante, then an
    ''' ANN block under the root that names the file and, when given, a position.
    ''' </summary>
    Sub CreaAnnullamento(ByVal IDFIle As String, ByVal Posizione As Long, ByVal NrProgressivo As Long, ByVal IDCOMUNICAZIONE As Long)
        'Creazione nodo padre

        Dim nodo1 As XmlNode
        Dim nodo2 As XmlNode
        Dim nodo3 As XmlNode

        nodo1 = docXMLFatture.CreateNode("element", "DatiFatturaHeader", "")
        nodo2 = docXMLFatture.CreateNode("element", "Dichiarante", "")
        nodo3 = docXMLFatture.CreateNode("element", "ANN", "")

        Dim rs As Recordset
        rs = New Recordset


        NodoPadre = Nothing

        NodoPadre = docXMLFatture.ChildNodes(1)

        NodoPadre.AppendChild(nodo1)

        '<ProgressivoInvio>1126374599</ProgressivoInvio>
        'Aggiungo progressivo

        Elemento1 = docXMLFatture.CreateElement("ProgressivoInvio")
        Elemento1.InnerText = NrProgressivo
        nodo1.AppendChild(Elemento1)

        '<Dichiarante>
        '<Carica>14</Carica>
        '</Dichiarante>
        Elemento1 = docXMLFatture.CreateElement("CodiceFiscale")
        Elemento1.InnerText = NrProgressivo

        ' Reads the declarant for this company and communication; only the first matching row is
        ' used.
        rs.Open("SELECT * FROM FRONTESPIZIO WHERE CODICEAZ='" & Replace(CodAnaAzienda, "'", "''") & "' AND IDCOMUNICAZIONE=" & IDCOMUNICAZIONE & "", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        ''Carico notodichiarante
        If Not rs.EOF Then
            If Not IsDBNull(rs("Dichiarante_CodiceFiscale").Value) Then
                If Len(rs("Dichiarante_CodiceFiscale").Value) > 0 Then
                    Elemento1 = docXMLFatture.CreateElement("CodiceFiscale")
                    Elemento1.InnerText = rs("Dichiarante_CodiceFiscale").Value

                    nodo2.AppendChild(Elemento1)

                    ' Dichiarante is attached to the header only when both CodiceFiscale and
                    ' Carica are non-empty; with a code but no Carica it stays detached and is not
                    ' saved.
                    If Not IsDBNull(rs("Dichiarante_Carica").Value) Then
                        If Len(rs("Dichiarante_Carica").Value) > 0 Then
                            Elemento1 = docXMLFatture.CreateElement("Carica")
                            Elemento1.InnerText = rs("Dichiarante_Carica").Value

                            nodo2.AppendChild(Elemento1)
                            nodo1.AppendChild(nodo2)

                        End If
                    End If
                End If
            End If
        End If


        rs.Close()
        rs = Nothing

        ' ANN is a sibling of DatiFatturaHeader under the root, not nested inside it.
        NodoPadre.AppendChild(nodo3)

        Elemento1 = docXMLFatture.CreateElement("IdFile")
        Elemento1.InnerText = IDFIle
        nodo3.AppendChild(Elemento1)

        ' Posizione 0 writes no Posizione element, so the reference covers the whole file.
        If Posizione <> 0 Then
            Elemento1 = docXMLFatture.CreateElement("Posizione")
            Elemento1.InnerText = Posizione
            nodo3.AppendChild(Elemento1)

        End If

    End Sub
    ''' <summary>
    ''' Adds a Rettifica block naming an earlier file; after the DTE routines the root holds
    ''' DatiFatturaHeader and then DTE, so the block lands inside DTE.
    ''' </summary>
    Sub CreaRettifica(ByVal IDFIle As String, ByVal Posizione As Long, ByVal NrProgressivo As Long, ByVal IDCOMUNICAZIONE As Long)
        'Creazione nodo padre

        Dim nodo3 As XmlNode

        nodo3 = docXMLFatture.CreateNode("element", "Rettifica", "")

        NodoPadre.ChildNodes(1).AppendChild(nodo3)

        Elemento1 = docXMLFatture.CreateElement("IdFile")
        Elemento1.InnerText = IDFIle
        nodo3.AppendChild(Elemento1)

        ' As in CreaAnnullamento, 0 omits Posizione.
        If Posizione <> 0 Then
            Elemento1 = docXMLFatture.CreateElement("Posizione")
            Elemento1.InnerText = Posizione
            nodo3.AppendChild(Elemento1)

        End If
    End Sub

End Module
