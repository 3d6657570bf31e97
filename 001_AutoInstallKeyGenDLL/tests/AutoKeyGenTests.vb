Public Class AutoKeyGenTests
    ''' <summary>
    ''' This build appends no encrypted block to the DLL, so reading the hidden API arguments
    ''' fails in their type initializer, as AutoKeyGen documents, before any server is asked.
    ''' </summary>
    <Xunit.Fact>
    Public Sub CreateKeyStopsAtTheMissingHiddenArguments()
        Xunit.Assert.Throws(Of TypeInitializationException)(Function() New AutoInstallKeyGenDLL.AutoKeyGen().CreateKey("Acme", 3))
    End Sub
End Class
