' Unwrapped message contract for sending a violation: the ViolationRecord becomes the message body
' directly, under the element name LogViolation.
Namespace ViolationLogging
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Friend Class LogViolationRequest

        <System.ServiceModel.MessageBodyMemberAttribute(Name:="LogViolation", [Namespace]:="https://velderaware.org", Order:=0)> _
        Public LogViolation As ViolationContracts.ViolationRecord

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Stores the given reference as is, with no check for Nothing.
        ''' </summary>
        Public Sub New(ByVal LogViolation As ViolationContracts.ViolationRecord)
            MyBase.New()
            Me.LogViolation = LogViolation
        End Sub
    End Class
End Namespace
