Namespace WorkerService
    Friend Class ServiceWorker
        Inherits System.ServiceProcess.ServiceBase

        ''' <summary>
        ''' The name the service control manager knows this service by.
        ''' </summary>
        Friend Const Name As String = "Security"

        Public Sub New()
            ServiceName = Name
        End Sub

        ''' <summary>
        ''' Reports this installation's record to the violation service, unless it holds it already.
        ''' </summary>
        Protected Overrides Sub OnStart(ByVal args() As String)
            Dim record As New ViolationContracts.ViolationRecord(My.Settings.LicenseKey, My.Settings.ProductName, My.Settings.ProductVersion, Environment.MachineName, Environment.UserName)
            Using client As New ViolationClient.ViolationServiceClient()
                If client.GetViolation(record).Success Then
                    EventLog.WriteEntry("The violation service holds this record already.")
                Else
                    EventLog.WriteEntry("LogViolation answered Success " & client.LogViolation(record).Success & ".")
                End If
            End Using
        End Sub
    End Class
End Namespace
