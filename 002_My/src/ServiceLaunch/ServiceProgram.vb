Namespace ServiceLaunch
    NotInheritable Class ServiceProgram
        Private Sub New()

        End Sub

        <STAThread()>
        Public Shared Sub Main(args As String())
            Dim ServicesToRun() As System.ServiceProcess.ServiceBase

            ' Only a single argument of two or more characters counts as a switch. No arguments,
            ' several, or one not starting with "-" or "/" all run the service.
            If (args IsNot Nothing) AndAlso (args.Length = 1) AndAlso (args(0).Length > 1) Then
                'SI EL PARAMETRO EMPIEZA CON "-" O "/"
                If (args(0)(0) = "-"c) OrElse (args(0)(0) = "/"c) Then
                    'se lo quitamos
                    Select Case args(0).Substring(1).ToLower()
                        'INSTALAR, EN LA MAQUINA DONDE SE INSTALO EL SERVICIO
                        Case "i", "install"
                            ServiceControl.ExecutionGuard.InstallService()
                            ShowHelp()
                            Return
                            'SI QUIERO DESINSTALAR, INDICO AL SERVICIO "U", DESINSTALAR
                        Case "u", "uninstall"
                            ServiceControl.ExecutionGuard.UninstallService()
                            Return
                            'INICIAR EL SERVICIO (INDICAMOS "S", INICIAR EL SERVICIO)
                        Case "s", "start"
                            Utilities.Helpers.Start()
                            Return
                            'SI QUIERO DETENER EL SERVICIO, LE INDICO AL SERVICIO "P", STOP SERVICE
                        Case "p", "stop"
                            Utilities.Helpers.[Stop]()
                            Return
                    End Select
                    ' An unrecognised switch ends here without starting the service.
                    Return
                End If
            End If

            'EL SERVICIO NO ESPERA ARGUMENTOS
            ServicesToRun = New System.ServiceProcess.ServiceBase() {New WorkerService.ServiceWorker()}

            ' Run blocks until the service control manager stops the service.
            System.ServiceProcess.ServiceBase.Run(ServicesToRun)
        End Sub

        Public Shared Sub ShowHelp()
            Console.WriteLine("-i, /install     registers the service")
            Console.WriteLine("-u, /uninstall   removes the registration")
            Console.WriteLine("-s, /start       starts the service")
            Console.WriteLine("-p, /stop        stops the service")
        End Sub
    End Class
End Namespace
