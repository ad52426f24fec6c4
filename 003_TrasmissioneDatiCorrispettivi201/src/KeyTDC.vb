Imports System.Windows.Forms
Imports System.Xml
Imports ADODB
Imports Chilkat
Imports RegistrazioneTDC2019
Imports ControlliTelematici
Imports TrasmissioneDatiCorrispettivi2019.clsFirmaDigitale
Imports TrasmissioneDatiCorrispettivi2019.clsTrasmissioneCorrispettivi
Imports TrasmissioneDatiCorrispettivi2019.clsChiaveSessione
Imports System.Security.Cryptography.Xml
Imports ZallaFenGestioneErrore

''' <summary>
''' Member names are serialized verbatim as XML text in the fatture v2.0 namespace, so renaming
''' one changes the values sent or read.
''' </summary>
<System.Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0")> _
Public Enum TipoDocumentoType
    ''' <summary>
    ''' The members have no explicit values, so TD01 is 0 and is what an unset TipoDocumento field
    ''' holds. The serializer writes the member name, for example TD04, as element text. Reading a
    ''' name that is not listed here makes deserialization throw. Inserting a member in the middle
    ''' shifts the numeric value of every later member.
    ''' </summary>
    TD01
    TD04
    TD05
    TD07
    TD08
    TD10
    TD12
End Enum
''' <summary>
''' The only member, so an unset field defaults to DAT20.
''' </summary>
<System.Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0")> _
Public Enum VersioneType
    ''' <summary>
    ''' A file whose versione attribute holds any other text cannot be deserialized, because no
    ''' other member exists to map it to.
    ''' </summary>
    DAT20
End Enum
''' <summary>
''' Radice del file "Dati fattura" v2.0 (ns2:DatiFattura); gli elementi figli non sono qualificati.
''' </summary>
<System.Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0")> _
<System.Xml.Serialization.XmlRootAttribute("DatiFattura", [Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0", IsNullable:=False)> _
Public Class DatiFatturaType
    ''' <summary>
    ''' Item is typed Object, but only DTEType is mapped, under the element name DTE. Assigning
    ''' another type makes serialization throw, because the serializer has no element name for it.
    ''' After a read, callers must cast Item to DTEType.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("DTE", GetType(DTEType), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Item As Object
    ''' <summary>
    ''' Emitted as an attribute of the root element, not as a child element. It is a value type with
    ''' no Specified companion, so it is always written, as DAT20.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public versione As VersioneType
End Class
''' <summary>
''' Groups one seller block with a repeated list of buyer blocks inside a single DTE element.
''' </summary>
<System.Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0")> _
Public Class DTEType
    ''' <summary>
    ''' When left Nothing, this element is omitted from the output.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public CedentePrestatoreDTE As CedentePrestatoreDTEType
    ''' <summary>
    ''' The explicit element name with no array wrapper means each item becomes a sibling
    ''' CessionarioCommittenteDTE element directly under DTE. A Nothing or empty array writes no
    ''' element, and on read the array is built from the repeated elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("CessionarioCommittenteDTE", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public CessionarioCommittenteDTE() As CessionarioCommittenteDTEType
End Class
<System.Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0")> _
Public Class CedentePrestatoreDTEType
    ''' <summary>
    ''' Left Nothing, the IdentificativiFiscali element is not written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public IdentificativiFiscali As IdentificativiFiscaliITType
End Class
<System.Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0")> _
Public Class IdentificativiFiscaliITType
    ''' <summary>
    ''' Left Nothing, the IdFiscaleIVA element is not written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public IdFiscaleIVA As IdFiscaleITType
End Class
<System.Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0")> _
Public Class IdFiscaleITType
    ''' <summary>
    ''' String fields left Nothing are omitted, while an empty string writes an empty element; no
    ''' length or format is checked here.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public IdPaese As String
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public IdCodice As String
End Class
''' <summary>
''' Holds the per-buyer list of document bodies.
''' </summary>
<System.Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0")> _
Public Class CessionarioCommittenteDTEType
    ''' <summary>
    ''' Uses the same unwrapped repetition as CessionarioCommittenteDTE: three bodies are written as
    ''' three consecutive DatiFatturaBodyDTE elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("DatiFatturaBodyDTE", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public DatiFatturaBodyDTE() As DatiFatturaBodyDTEType
End Class
<System.Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0")> _
Public Class DatiFatturaBodyDTEType
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public DatiGenerali As DatiGeneraliType
    ''' <summary>
    ''' Repeated without a wrapper, one DatiRiepilogo element per array item, in array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("DatiRiepilogo", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public DatiRiepilogo() As DatiRiepilogoType
End Class
<System.Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0")> _
Public Class DatiGeneraliType
    ''' <summary>
    ''' As a value-type enum it is always written, so a document whose type was never set goes out
    ''' as TD01.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public TipoDocumento As TipoDocumentoType
    ''' <summary>
    ''' DataType date writes only the calendar part in yyyy-MM-dd form and drops the time, so 15
    ''' March 2019 at 10:30 is written as 2019-03-15. A Date left unset is written as 0001-01-01.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Data As Date
    ''' <summary>
    ''' Kept as a string, so leading zeros or letters in the number survive unchanged.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Numero As String
End Class
''' <summary>
''' Natura è una stringa: se manca nel file resta Nothing.
''' </summary>
<System.Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0")> _
Public Class DatiRiepilogoType
    ''' <summary>
    ''' Always written, even when zero, because there is no Specified companion field. It uses a dot
    ''' separator whatever the machine culture, and the Decimal keeps its scale, so 100.50D is
    ''' written as 100.50.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public ImponibileImporto As Decimal
    ''' <summary>
    ''' When left Nothing, the DatiIVA element is omitted entirely.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public DatiIVA As DatiIVAType
    ''' <summary>
    ''' On output, Nothing omits the element, while an empty string writes an empty Natura element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Natura As String
End Class
<System.Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v2.0")> _
Public Class DatiIVAType
    ''' <summary>
    ''' Imposta and Aliquota are both Decimal value types, so each is always emitted; an unset value
    ''' appears as 0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Imposta As Decimal
    ''' <summary>
    ''' The value is written exactly as stored, with no rounding or range check; 22D is written as
    ''' 22, not 22.00.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Aliquota As Decimal
End Class
