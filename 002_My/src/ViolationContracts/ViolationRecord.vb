' Data contract for one violation report's identifying strings: license key, product name and
' version, machine id and user name. It is the body of both the log and the get request messages
' and is serialized in the fixed order 0 to 4.
Namespace ViolationContracts
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="https://velderaware.org"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Class ViolationRecord
        Inherits Object

        ''' <summary>
        ''' With EmitDefaultValue False, a member left Nothing is left out of the output instead of
        ''' being written as nil, so receivers must treat a missing element as unset.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public LicenseKey As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> _
        Public ProductName As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=2)> _
        Public ProductVersion As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=3)> _
        Public MachineId As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=4)> _
        Public UserName As String

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Copies each argument to the field of the same name; Me. is required because the
        ''' parameters shadow the fields.
        ''' </summary>
        Public Sub New(ByVal LicenseKey As String, ByVal ProductName As String, ByVal ProductVersion As String, ByVal MachineId As String, ByVal UserName As String)
            MyBase.New()
            Me.LicenseKey = LicenseKey
            Me.ProductName = ProductName
            Me.ProductVersion = ProductVersion
            Me.MachineId = MachineId
            Me.UserName = UserName
        End Sub
    End Class
End Namespace
