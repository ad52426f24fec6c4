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
    DAT20
End Enum
