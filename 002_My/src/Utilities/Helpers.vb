' Provides shared helpers; Start, Stop and RunServiceControl drive the service control manager
' through sc using the worker service's name. The remaining lookup and creation members return
' Nothing without using their arguments.
Namespace Utilities
    NotInheritable Class Helpers
        Public Sub New()

        End Sub

        Private Sub Initialize()

        End Sub

        Public Shared Function ReadSetting(section As String, key As String) As Object
            Return Nothing
        End Function

        Public Shared Function DeserializeBytes(data As Byte()) As Object
            Return Nothing
        End Function

        Public Shared Sub [Stop]()
            ' The Boolean from RunServiceControl is discarded here, so callers get no status back.
            RunServiceControl("stop " & WorkerService.ServiceWorker.Name)
        End Sub

        Public Shared Function LoadObject(path As String) As Object
            Return Nothing
        End Function

        Public Function GetObject(name As String) As Object
            Return Nothing
        End Function

        Public Shared Function CreateObject(typeName As String) As Object
            Return Nothing
        End Function

        Public Shared Sub Start()
            RunServiceControl("start " & WorkerService.ServiceWorker.Name)
        End Sub

        ''' <summary>
        ''' Runs Windows' sc, the service control manager's command, and waits for it; True when it
        ''' exits with code 0.
        ''' </summary>
        Friend Shared Function RunServiceControl(arguments As String) As Boolean
            ' With UseShellExecute False, sc is started directly as a process found on the search
            ' path; Using disposes it after the exit code is read.
            Using sc = Process.Start(New ProcessStartInfo("sc", arguments) With {.UseShellExecute = False})
                ' Waits with no timeout, so the caller blocks until sc finishes; ExitCode is valid
                ' only after exit.
                sc.WaitForExit()
                Return sc.ExitCode = 0
            End Using
        End Function

        Public Shared Function GetCurrentName() As String
            Return Nothing
        End Function

        Public Shared Function CreateDefault() As Object
            Return Nothing
        End Function

        ''' <summary>
        ''' Because of Conditional DEBUG, calls to this method are dropped from builds where DEBUG
        ''' is not defined.
        ''' </summary>
        <Conditional("DEBUG")>
        Public Shared Sub TraceDebug()

        End Sub
    End Class
End Namespace
