Option Strict On
Option Explicit On


Namespace sdiFatture
    
    ''' <summary>
    ''' ConfigurationName must match the contract name of an endpoint in the application
    ''' configuration. The test copy uses a different name, so each client binds to its own
    ''' endpoint.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
    <System.ServiceModel.ServiceContractAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0", ConfigurationName:="sdiFatture.SdITrasmissioneFile")> _
    Public Interface SdITrasmissioneFile
        
        ''' <summary>
        ''' The Action must equal the SOAPAction the service expects. Unlike ReplyAction, it has no
        ''' docs/wsdl path segment.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Trasmetti", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmi" & _
            "ssioneFile/TrasmettiResponse")> _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)> _
        Function Trasmetti(ByVal request As TrasmettiRequest) As TrasmettiResponse
        
        ''' <summary>
        ''' This shares the Trasmetti Action. WCF treats this Task-returning method and its
        ''' synchronous twin as one operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Trasmetti", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmi" & _
            "ssioneFile/TrasmettiResponse")> _
        Function TrasmettiAsync(ByVal request As TrasmettiRequest) As System.Threading.Tasks.Task(Of TrasmettiResponse)
        
        ''' <summary>
        ''' Esito sends an EsitoRequest and blocks until the EsitoResponse arrives or a fault is
        ''' raised. The request and response are message contracts with IsWrapped set to False, so
        ''' their members form the SOAP body directly, with no wrapper element named after the
        ''' operation. SupportFaults set to True makes WCF use XmlSerializer for fault details as
        ''' well as for the bodies, so faults returned by the service are read with the same
        ''' serializer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Esito", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmi" & _
            "ssioneFile/EsitoResponse")> _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)> _
        Function Esito(ByVal request As EsitoRequest) As EsitoResponse
        
        ''' <summary>
        ''' EsitoAsync returns a Task instead of blocking the calling thread. The Task completes
        ''' with the EsitoResponse, or faults with the exception that the synchronous Esito would
        ''' have thrown. Because it carries the same Action and ReplyAction strings as Esito,
        ''' editing one of these strings without the other breaks the pairing, and the contract then
        ''' fails to load when the channel is built.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Esito", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmi" & _
            "ssioneFile/EsitoResponse")> _
        Function EsitoAsync(ByVal request As EsitoRequest) As System.Threading.Tasks.Task(Of EsitoResponse)
    End Interface
    
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class TrasmettiRequest
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class TrasmettiResponse
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class EsitoRequest
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class EsitoResponse
    End Class
    
End Namespace
