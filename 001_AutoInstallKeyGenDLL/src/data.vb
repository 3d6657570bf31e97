''' <summary>
''' Each module decrypts one string from its fixed word offset on first access. AutoKeyGen uses
''' these strings as Api constructor arguments and as the keyset name.
''' </summary>
Friend Module ReservedText
    Public Value As String = EncryptedStrings.Decrypt(0)
End Module
Friend Module ApiArgument1
    Public Value As String = EncryptedStrings.Decrypt(24)
End Module
Friend Module ApiArgument2
    Public Value As String = EncryptedStrings.Decrypt(40)
End Module
Friend Module ApiArgument3
    Public Value As String = EncryptedStrings.Decrypt(48)
End Module
Friend Module ApiArgument4
    Public Value As String = EncryptedStrings.Decrypt(52)
End Module
Friend Module KeysetName
    Public Value As String = EncryptedStrings.Decrypt(56)
End Module
