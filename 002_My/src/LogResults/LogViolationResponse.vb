' Message contract for the reply to a LogViolation call. Because IsWrapped is False, its single
' body member is written directly as the message body and carries a ViolationResult.
Namespace LogResults
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
    Friend Class LogViolationResponse

        ''' <summary>
        ''' The Name given here, not the field name, sets the body element name, and Order 0 makes
        ''' this the first and only body part.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="LogViolationResponse", [Namespace]:="https://velderaware.org", Order:=0)> _
        Public LogViolationResult As ViolationResults.ViolationResult

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal LogViolationResult As ViolationResults.ViolationResult)
            MyBase.New()
            Me.LogViolationResult = LogViolationResult
        End Sub
    End Class
End Namespace
