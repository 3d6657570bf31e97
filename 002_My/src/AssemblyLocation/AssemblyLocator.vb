' Caches the running assembly's file path in a shared field when the class is first used, and
' exposes two shared Boolean checks that both return True.
Namespace AssemblyLocation
    NotInheritable Class AssemblyLocator
        Private Shared ReadOnly thePath As String = System.Reflection.Assembly.GetExecutingAssembly().Location

        Public Sub New()

        End Sub

        Private Sub Initialize()

        End Sub


        Public Shared Function IsValid() As Boolean
            Return True
        End Function


        Public Shared Function IsRegistered() As Boolean
            Return True
        End Function

    End Class
End Namespace
