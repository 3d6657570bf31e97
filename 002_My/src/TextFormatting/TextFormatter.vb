' Holds two instance methods that each take a string and a Boolean and return a string; neither
' reads its arguments.
Namespace TextFormatting
    Class TextFormatter
        Public Sub New()

        End Sub

        Public Function FormatText(text As String, flag As Boolean) As String
            Return Nothing
        End Function

        Public Function NormalizeText(text As String, flag As Boolean) As String
            Return Nothing
        End Function

    End Class
End Namespace
