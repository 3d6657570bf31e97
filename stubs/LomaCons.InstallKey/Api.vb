' Stand-in for the InstallKey client library, which no package registry serves: only the members
' that AutoKeyGen calls. Its server is a licence server, so this stand-in always refuses: every
' call that would reach the server throws.
Namespace LomaCons.InstallKey.ClientSide
    Public Class Api
        Public Sub New(argument1 As String, argument2 As String, argument3 As String, argument4 As String)

        End Sub

        Public Function ReadKeyset(keysetName As String) As Common.ApiKeyset
            Throw Refused()
        End Function

        Public Function CreateSureKey(pkKeyset As Integer, customerName As String, violationLimits As Integer, expirationDate As Date?, notes As String) As Integer
            Throw Refused()
        End Function

        Public Function ReadSureKey(pkSureKey As Integer) As Common.ApiSureKey
            Throw Refused()
        End Function

        Private Shared Function Refused() As Exception
            Return New InvalidOperationException("The InstallKey licence server refused the call: this stand-in has no server behind it.")
        End Function
    End Class
End Namespace

Namespace LomaCons.InstallKey.Common
    Public Class ApiKeyset
        Public Property PKKeyset As Integer
    End Class

    Public Class ApiSureKey
        Public Property KeyValue As String
    End Class
End Namespace
