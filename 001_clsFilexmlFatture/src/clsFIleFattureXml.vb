' Public entry point that writes invoice-data XML files. InizializzaDLL opens the shared database
' connection and stores the company code and folders. CreaFile then writes a skeleton file and
' loads it into the shared document. After that, CreaFileFattureXMLDTE or CreaFileAnnullamento
' fills the document through the builder module, strips empty elements and saves over the same
' path. Each step traps its own exceptions and reports them through GestioneErroreNet instead of
' throwing to the caller.
Imports System.Xml
Imports System.IO
Imports ADODB
Imports ZallaFenGestioneErrore
Imports Chilkat
Public Class clsFIleFattureXml
    Dim frmA As frmImportZIP
    Dim WithEvents zip As New Chilkat.Zip

    ''' <summary>
    ''' Must run before any other call, since every query uses the Base and CodAnaAzienda values set
    ''' here.
    ''' </summary>
    Public Sub InizializzaDLL(ByVal mBaseConnStr As String, ByVal mCodAnaAzienda As String, ByVal mCartellaDtb As String, ByVal mPathAlllegati As String, ByVal mCartellaProgramma As String, ByVal mANNOMDELLO As String)
        Try
            ' A connection error is logged and shown, and the settings below are still stored.
            ' Later queries then fail on the closed connection.
            Try
                ' Any earlier connection is dropped first, so a repeated call switches to the new
                ' connection string.
                Base = Nothing
                Base = New ADODB.Connection

                Base.ConnectionString = mBaseConnStr
                Base.Open()
                ' Server-side cursors apply to the recordsets the builders open later on this
                ' connection.
                Base.CursorLocation = ADODB.CursorLocationEnum.adUseServer

            Catch ex As Exception
                ' The attachments folder is stored before logging because the error log file is
                ' written inside it.
                PathAlllegati = mPathAlllegati
                GestioneErroreNet(0, ex.Message, "InizializzaDLL", False)
            End Try
            CodAnaAzienda = mCodAnaAzienda
            BaseConnStr = mBaseConnStr
            ' Only the folder part is kept: "C:\dati\archivio.mdb" becomes "C:\dati".
            CartellaDtb = Path.GetDirectoryName(mCartellaDtb)
            PathAlllegati = mPathAlllegati
            CartellaProgramma = mCartellaProgramma
            ANNOMDELLO = mANNOMDELLO

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "InizializzaDLL", False)
        End Try
    End Sub
    ''' <summary>
    ''' Writes a minimal document, the declaration plus an empty DatiFattura root, then reloads it
    ''' so the builders can append to a live DOM.
    ''' </summary>
    Public Sub CreaFile(ByVal NrProgressivo As Long, ByVal NomeFile As String)
        Try
            Dim strContenuto As String = ""
            Dim strTesta1 As String = ""
            Dim strTesta3 As String = ""
            Dim strTesta4 As String = ""
            Dim strTesta5 As String = ""
            Dim strTesta6 As String = ""
            Dim strTesta7 As String = ""

            strTesta1 = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "UTF-8" & Chr(34) & "?>"

            strTesta3 = "<ns2:DatiFattura versione=" & Chr(34) & "DAT20" & Chr(34) & " xmlns:ns2=" & Chr(34) & "http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0" & Chr(34) & ">"
            strTesta4 = "</ns2:DatiFattura>"

            ' strTesta5 to strTesta7 are empty, so only line breaks sit between the tags; Load
            ' drops them, leaving the declaration and the root as the document's two children.
            strContenuto = strTesta1 & System.Environment.NewLine & strTesta3 & System.Environment.NewLine & strTesta5 & System.Environment.NewLine & strTesta6 & System.Environment.NewLine & strTesta7 & strTesta4

            ' CreateText replaces any existing file with the same name.
            Dim fs As System.IO.StreamWriter = System.IO.File.CreateText(NomeFile)
            fs.WriteLine(strContenuto)
            fs.Flush()
            fs.Close()

            docXMLFatture = New XmlDocument
            docXMLFatture.Load(NomeFile)

            ' The path is kept so the later save, and the delete after a failed body, both target
            ' this file.
            NomeFileXml = NomeFile
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CreaFile", False)
        End Try
    End Sub
    ''' <summary>
    ''' Header before body because the body appends to the node the header sets. Cleanup runs before
    ''' saving. Both builders log their own errors; when the body fails the file is deleted, so no
    ''' partial document is left.
    ''' </summary>
    Public Sub CreaFileFattureXMLDTE(ByVal NrProgressivo As Long, ByVal IDCOMUNCAZIONE As Long)
        Try
            '**************************************************************
            '**********        CREAZIONE XML        *******************************
            '**************************************************************


            CreaIntestazione12DTE(NrProgressivo, IDCOMUNCAZIONE)
            If Not CreaCorpo12DTE(NrProgressivo, IDCOMUNCAZIONE) Then
                File.Delete(NomeFileXml)
                Exit Sub
            End If


            ' Runs after building so that elements left empty by null columns or a missing company
            ' are not saved.
            CancellaNodiVuoti()


            ' Overwrites the skeleton that CreaFile wrote.
            docXMLFatture.Save(NomeFileXml)

        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CreaFileFattureXMLDTE", False)
        End Try
    End Sub
    Public Sub CreaFileAnnullamento(ByVal NrProgressivo As Long, ByVal IDCOMUNCAZIONE As Long, ByVal IDFile As String, ByVal Posizione As Long)
        Try
            ' A cancellation builds only the header and the ANN block; no body is added.
            CreaAnnullamento(IDFile, Posizione, NrProgressivo, IDCOMUNCAZIONE)
            CancellaNodiVuoti()
            docXMLFatture.Save(NomeFileXml)
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "CreaFileAnnullamento", False)
        End Try
    End Sub
    ''' <summary>
    ''' Removes each element that has no children and empty text, walking the document's children
    ''' and nine levels beneath them. The outer loop repeats until a full pass removes nothing,
    ''' because a removal can empty the parent. For example, with IdPaese and IdCodice both empty,
    ''' both go in one pass, the childless IdFiscaleIVA goes in the next, then
    ''' IdentificativiFiscali, and so on upward.
    ''' </summary>
    Private Sub CancellaNodiVuoti()
        Try
            Dim x As Boolean = False
            Do While x = False
                x = True
                For Each rigax As XmlNode In docXMLFatture.ChildNodes
                    ' And evaluates both sides, so a node qualifies only with zero child nodes and
                    ' empty text; text nodes have text and stay.
                    If rigax.ChildNodes.Count = 0 And Len(rigax.InnerText) = 0 Then
                        docXMLFatture.RemoveChild(rigax)
                        x = False
                    End If

                    For Each rigaz As XmlNode In rigax.ChildNodes
                        If rigaz.ChildNodes.Count = 0 And Len(rigaz.InnerText) = 0 Then
                            rigax.RemoveChild(rigaz)
                            x = False
                        End If
                        For Each rigaz1 As XmlNode In rigaz.ChildNodes
                            If rigaz1.ChildNodes.Count = 0 And Len(rigaz1.InnerText) = 0 Then
                                rigaz.RemoveChild(rigaz1)
                                x = False
                            End If
                            For Each rigaz2 As XmlNode In rigaz1.ChildNodes
                                If rigaz2.ChildNodes.Count = 0 And Len(rigaz2.InnerText) = 0 Then
                                    rigaz1.RemoveChild(rigaz2)
                                    x = False
                                End If
                                For Each rigaz3 As XmlNode In rigaz2.ChildNodes
                                    If rigaz3.ChildNodes.Count = 0 And Len(rigaz3.InnerText) = 0 Then
                                        rigaz2.RemoveChild(rigaz3)
                                        x = False
                                    End If
                                    For Each rigaz4 As XmlNode In rigaz3.ChildNodes
                                        If rigaz4.ChildNodes.Count = 0 And Len(rigaz4.InnerText) = 0 Then
                                            rigaz3.RemoveChild(rigaz4)
                                            x = False
                                        End If
                                        For Each rigaz5 As XmlNode In rigaz4.ChildNodes
                                            If rigaz5.ChildNodes.Count = 0 And Len(rigaz5.InnerText) = 0 Then
                                                rigaz4.RemoveChild(rigaz5)
                                                x = False
                                            End If
                                            For Each rigaz6 As XmlNode In rigaz5.ChildNodes
                                                If rigaz6.ChildNodes.Count = 0 And Len(rigaz6.InnerText) = 0 Then
                                                    rigaz5.RemoveChild(rigaz6)
                                                    x = False
                                                End If
                                                For Each rigaz7 As XmlNode In rigaz6.ChildNodes
                                                    If rigaz7.ChildNodes.Count = 0 And Len(rigaz7.InnerText) = 0 Then
                                                        rigaz6.RemoveChild(rigaz7)
                                                        x = False
                                                    End If
                                                    For Each rigaz8 As XmlNode In rigaz7.ChildNodes
                                                        If rigaz8.ChildNodes.Count = 0 And Len(rigaz8.InnerText) = 0 Then
                                                            rigaz7.RemoveChild(rigaz8)
                                                            x = False
                                                        End If
                                                    Next rigaz8
                                                Next rigaz7
                                            Next rigaz6
                                        Next rigaz5
                                    Next rigaz4
                                Next rigaz3
                            Next rigaz2
                        Next rigaz1
                    Next rigaz
                Next rigax
            Loop
        Catch ex As Exception
            ' The callers save right after this, so a failure here still leaves a partly cleaned
            ' document written to disk.
            GestioneErroreNet(0, ex.Message, "CancellaNodiVuoti", False)
        End Try
    End Sub

End Class
