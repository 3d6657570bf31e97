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

        ''' <summary>
        ''' Wraps the record in a request message, sends it over the channel and returns only the
        ''' response's result field, so callers never handle the message classes.
        ''' </summary>
        Public Function LogViolation(ByVal record As ViolationContracts.ViolationRecord) As ViolationResults.ViolationResult
            Return MyBase.Channel.LogViolation(New ViolationLogging.LogViolationRequest(record)).LogViolationResult
        End Function

        ''' <summary>
        ''' Built like LogViolation; ServiceWorker calls this first and calls LogViolation only when
        ''' its Success is false.
        ''' </summary>
        Public Function GetViolation(ByVal record As ViolationContracts.ViolationRecord) As ViolationResults.ViolationResult
            Return MyBase.Channel.GetViolation(New ViolationQueries.GetViolationRequest(record)).GetViolationResult
        End Function
    End Class
End Namespace
