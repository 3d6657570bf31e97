Namespace ViolationQueries
    ''' <summary>
    ''' With IsWrapped False no wrapper element is added, so the body member below is the SOAP
    ''' body's direct child.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
    Friend Class GetViolationResponse

        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetViolationResponse", [Namespace]:="https://velderaware.org", Order:=0)> _
        Public GetViolationResult As ViolationResults.ViolationResult

        ''' <summary>
        ''' Lets the serializer create an empty instance before it fills the field.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal GetViolationResult As ViolationResults.ViolationResult)
            MyBase.New()
            Me.GetViolationResult = GetViolationResult
        End Sub
    End Class
End Namespace
