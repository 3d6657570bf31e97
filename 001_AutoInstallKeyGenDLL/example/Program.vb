''' <summary>
''' Creates a key for the customer and violation limit given as arguments, and prints it, or the
''' exception and its inner ones when the call fails.
''' </summary>
Module Program
    Sub Main(args As String())
        Try
            Console.WriteLine(New AutoInstallKeyGenDLL.AutoKeyGen().CreateKey(args(0), CInt(args(1))))
        Catch ex As Exception
            Dim failure = ex
            Do While failure IsNot Nothing
                Console.WriteLine(failure.GetType().FullName & ": " & failure.Message)
                failure = failure.InnerException
            Loop
        End Try
    End Sub
End Module
