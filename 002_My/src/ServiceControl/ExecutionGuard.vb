' Registers and removes the Windows service by running sc with create or delete under the worker
' service's name, using the running assembly's path as its binary.
Namespace ServiceControl
    NotInheritable Class ExecutionGuard
        Private Shared ReadOnly thePath As String = System.Reflection.Assembly.GetExecutingAssembly().Location

        Private Sub New()

        End Sub


        Public Shared Function InstallService() As Boolean
            ' The path is quoted so spaces survive, and sc requires the space after binPath=.
            Return Utilities.Helpers.RunServiceControl("create " & WorkerService.ServiceWorker.Name & " binPath= """ & thePath & """")
        End Function


        Public Shared Function UninstallService() As Boolean
            Return Utilities.Helpers.RunServiceControl("delete " & WorkerService.ServiceWorker.Name)
        End Function

    End Class
End Namespace
