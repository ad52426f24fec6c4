Option Strict On
Option Explicit On


Namespace sdiFattureTest
    
    ''' <summary>
    ''' This is the same contract as the live one except for ConfigurationName, which picks the test
    ''' endpoint from configuration. The separate namespace keeps the two interface types distinct.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
    <System.ServiceModel.ServiceContractAttribute([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0", ConfigurationName:="sdiFattureTest.SdITrasmissioneFile")> _
    Public Interface SdITrasmissioneFile
        
        ''' <summary>
        ''' Trasmetti sends a TrasmettiRequest to the endpoint chosen by this interface's
        ''' ConfigurationName and blocks until the TrasmettiResponse arrives. The request and
        ''' response are unwrapped message contracts, so their members sit directly in the SOAP
        ''' body. The Action, with its short path, must equal the SOAPAction the service routes on,
        ''' while the ReplyAction keeps the docs/wsdl path. XmlSerializerFormat with SupportFaults
        ''' set to True makes WCF read both the bodies and any fault details with XmlSerializer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Trasmetti", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmi" & _
            "ssioneFile/TrasmettiResponse")> _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)> _
        Function Trasmetti(ByVal request As TrasmettiRequest) As TrasmettiResponse
        
        ''' <summary>
        ''' TrasmettiAsync returns a Task that completes with the TrasmettiResponse, or faults with
        ''' the exception the synchronous call would throw, without blocking the caller while the
        ''' request is in flight. It repeats the Trasmetti Action and ReplyAction exactly, which is
        ''' how WCF treats both methods as one operation. If either string drifts from its
        ''' synchronous twin, the contract no longer loads when the channel is created.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Trasmetti", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmi" & _
            "ssioneFile/TrasmettiResponse")> _
        Function TrasmettiAsync(ByVal request As TrasmettiRequest) As System.Threading.Tasks.Task(Of TrasmettiResponse)
        
        ''' <summary>
        ''' The Action must match the service exactly. It uses the short path, while the ReplyAction
        ''' carries the full docs/wsdl path.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://ivaservizi.agenziaentrate.gov.it/SdITrasmissioneFile/Esito", ReplyAction:="http://ivaservizi.agenziaentrate.gov.it/docs/wsdl/trasmissionefile/v2.0/SdITrasmi" & _
            "ssioneFile/EsitoResponse")> _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)> _
        Function Esito(ByVal request As EsitoRequest) As EsitoResponse
        
        ''' <summary>
        ''' This shares the Esito Action so that WCF pairs it with the synchronous method as one
        ''' operation.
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
