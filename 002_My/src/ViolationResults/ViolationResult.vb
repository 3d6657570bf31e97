' Data contract for the reply to a logged violation, holding a single Success flag.
Namespace ViolationResults
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="https://velderaware.org")> _
    Friend Class ViolationResult
        Inherits Object

        ''' <summary>
        ''' EmitDefaultValue keeps its default here, unlike the record's members, so False is still
        ''' written and receivers always see the element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)> _
        Public Success As Boolean

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal Success As Boolean)
            MyBase.New()
            Me.Success = Success
        End Sub
    End Class
End Namespace
