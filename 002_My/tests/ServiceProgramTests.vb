''' <summary>
''' Runs App.exe's switches as its Main does, through stubs/sc, with the violation service's
''' stand-in serving in this process. One class, so its tests run one after another.
''' </summary>
Public Class ServiceProgramTests
    Implements IDisposable

    Private Shared ReadOnly Output As New StringWriter()
    Private Shared ReadOnly Registration As String = Path.Combine(Path.GetTempPath(), "sc-tests-" & Process.GetCurrentProcess().Id, "Security")

    Shared Sub New()
        Dim stubs = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs"))
        Environment.SetEnvironmentVariable("PATH", stubs & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("SC_HOME", Path.GetDirectoryName(Registration))
        Console.SetOut(Output)
        Call New Threading.Thread(Sub() ViolationStandIn.Main({})) With {.IsBackground = True}.Start()
    End Sub

    ''' <summary>
    ''' Each switch registers, starts, stops or removes the service through the control manager's stand-in.
    ''' </summary>
    <Fact>
    Public Sub SwitchesInstallStartStopAndUninstall()
        Dim before = Output.ToString().Length
        ServiceProgram.Main({"-i"})
        Assert.True(File.Exists(Registration))
        Assert.Contains("/uninstall", Output.ToString().Substring(before))
        Assert.False(ServiceControl.ExecutionGuard.InstallService())
        ServiceProgram.Main({"/start"})
        Dim service = Process.GetProcessById(WaitForServicePid())
        ServiceProgram.Main({"-p"})
        Assert.True(service.HasExited)
        ServiceProgram.Main({"-u"})
        Assert.False(File.Exists(Registration))
    End Sub

    <Fact>
    Public Sub UnknownSwitchRegistersNothing()
        ServiceProgram.Main({"-x"})
        Assert.False(File.Exists(Registration))
    End Sub

    ''' <summary>
    ''' The started service reports its record, read from its own App.exe.config and
    ''' this machine; started again, it finds the record logged and logs nothing new.
    ''' </summary>
    <Fact>
    Public Sub StartedServiceReportsItsRecordOnce()
        SyncLock ViolationStandIn.Records
            ViolationStandIn.Records.Clear()
        End SyncLock
        Dim settings = XDocument.Load(GetType(ServiceProgram).Assembly.Location & ".config")...<setting>.ToDictionary(Function(s) s.@name, Function(s) s.<value>.Value)
        ServiceProgram.Main({"-i"})
        ServiceProgram.Main({"-s"})
        Assert.True(WaitFor(Function() ViolationStandIn.Records.Count = 1))
        Dim record = ViolationStandIn.Records(0)
        Assert.Equal({settings("LicenseKey"), settings("ProductName"), settings("ProductVersion"), Environment.MachineName, Environment.UserName},
                     {record("LicenseKey"), record("ProductName"), record("ProductVersion"), record("MachineId"), record("UserName")})
        WaitForServicePid()
        ServiceProgram.Main({"-p"})
        Dim before = Output.ToString().Length
        ServiceProgram.Main({"-s"})
        Assert.True(WaitFor(Function() Output.ToString().Substring(before).Contains("GetViolation")))
        WaitForServicePid()
        ServiceProgram.Main({"-p"})
        Assert.Matches("^GetViolation: .*: True\s*$", Output.ToString().Substring(before))
        Assert.Single(ViolationStandIn.Records)
    End Sub

    ''' <summary>
    ''' Leaves nothing running or registered, whatever a test did; sc refuses what is not there.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Utilities.Helpers.Stop()
        ServiceControl.ExecutionGuard.UninstallService()
    End Sub

    Private Shared Function WaitForServicePid() As Integer
        Assert.True(WaitFor(Function() File.Exists(Registration & ".lock")))
        Return CInt(File.ReadAllText(Registration & ".lock"))
    End Function

    Private Shared Function WaitFor(condition As Func(Of Boolean)) As Boolean
        Dim timer = Stopwatch.StartNew()
        Do Until condition()
            If timer.Elapsed.TotalSeconds > 30 Then Return False
            Threading.Thread.Sleep(100)
        Loop
        Return True
    End Function
End Class
