' Creates a license key for one customer through the InstallKey client API. It builds an Api
' client from four values decrypted from the assembly, reads a keyset by name, creates a key in
' that keyset and returns the key's text.
Imports LomaCons.InstallKey.ClientSide
Imports LomaCons.InstallKey.Common

Public Class AutoKeyGen
    Public Function CreateKey(CustomerName As String, ViolationLimits As Integer) As String

        Dim serviceArgument1 As String = ApiArgument1.Value
        Dim serviceArgument2 As String = ApiArgument2.Value
        Dim serviceArgument3 As String = ApiArgument3.Value
        Dim serviceArgument4 As String = ApiArgument4.Value
        Dim reservedValue As String = ReservedText.Value
        Dim client As New Api(serviceArgument1, serviceArgument2, serviceArgument3, serviceArgument4)

        Dim keyset As ApiKeyset
        Dim sureKey As ApiSureKey

        keyset = client.ReadKeyset(KeysetName.Value)
        Dim expirationDate As System.Nullable(Of Date)
        ' Whatever CreateSureKey returns is passed straight to ReadSureKey to read the new key
        ' back. expirationDate is never assigned, so it is passed with no value.
        sureKey = client.ReadSureKey(client.CreateSureKey(keyset.PKKeyset, CustomerName, ViolationLimits, expirationDate, Nothing))

        Return sureKey.KeyValue
    End Function


End Class
