Namespace ViolationClient
    ''' <summary>
    ''' ConfigurationName is the contract name a client endpoint in configuration must give; each
    ''' Action is the namespace plus the operation name, and ReplyAction "*" accepts any reply
    ''' action.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="https://velderaware.org", ConfigurationName:="ViolationClient.IViolationService")> _
    Friend Interface IViolationService

        ''' <summary>
        ''' Takes and returns message contracts, so those classes, not this signature, set the SOAP
        ''' body layout.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="https://velderaware.org/LogViolation", ReplyAction:="*")> _
        Function LogViolation(ByVal request As ViolationLogging.LogViolationRequest) As LogResults.LogViolationResponse

        <System.ServiceModel.OperationContractAttribute(Action:="https://velderaware.org/GetViolation", ReplyAction:="*")> _
        Function GetViolation(ByVal request As ViolationQueries.GetViolationRequest) As ViolationQueries.GetViolationResponse
    End Interface
End Namespace
