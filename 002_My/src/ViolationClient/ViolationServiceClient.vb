Namespace ViolationClient
    ''' <summary>
    ''' Takes its endpoint from the client section of App.config.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
    Friend Class ViolationServiceClient
        Inherits System.ServiceModel.ClientBase(Of IViolationService)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Function LogViolation(ByVal LogViolation1 As ViolationContracts.ViolationRecord) As ViolationResults.ViolationResult
            Return MyBase.Channel.LogViolation(New ViolationLogging.LogViolationRequest(LogViolation1)).LogViolationResult
        End Function

        Public Function GetViolation(ByVal GetViolation1 As ViolationContracts.ViolationRecord) As ViolationResults.ViolationResult
            Return MyBase.Channel.GetViolation(New ViolationQueries.GetViolationRequest(GetViolation1)).GetViolationResult
        End Function
    End Class
End Namespace
