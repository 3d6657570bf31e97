' Unwrapped message contract for querying a violation, whose body is a ViolationRecord under the
' element name GetViolation. It uses the same record type as LogViolationRequest, so one record
' can be sent through either operation.
Namespace ViolationQueries
    <System.ServiceModel.MessageContractAttribute(IsWrapped:=False), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
    Friend Class GetViolationRequest

        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetViolation", [Namespace]:="https://velderaware.org", Order:=0)> _
        Public GetViolation As ViolationContracts.ViolationRecord

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal GetViolation As ViolationContracts.ViolationRecord)
            MyBase.New()
            Me.GetViolation = GetViolation
        End Sub
    End Class
End Namespace
