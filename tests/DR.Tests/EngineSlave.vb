Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports EVLETIX.Driver.Common

''' <summary>
''' The I/O modules' stand-in (stubs/ModbusSlave) started on a free loopback port for one test,
''' with a Modbus master of the program to set the values it serves.
''' </summary>
Friend NotInheritable Class EngineSlave
    Implements IDisposable

    Private ReadOnly mProcess As Process
    Public ReadOnly Property Port As Integer
    Public ReadOnly Property Master As ModbusTcpMaster

    Public Sub New()
        ' Port 0 lets the system choose a free loopback port. The listener is stopped right after
        ' its port is read, so the stub started next can bind that same port through its --port
        ' argument.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim exe As String = Path.Combine(RepoRoot(), "stubs", "ModbusSlave", "bin", "Debug", "net48", "ModbusSlave.exe")
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ --port " & Port) With {.UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardOutput = True}
        mProcess = Process.Start(psi)
        Master = New ModbusTcpMaster("127.0.0.1", Port, 2000)
        ' The stub needs some time before it listens, so the connection is retried every 200 ms.
        ' Once the 15-second limit has passed, the When filters stop matching and the IOException
        ' or SocketException escapes the constructor.
        Dim limite As DateTime = DateTime.Now.AddSeconds(15)
        Do
            Try
                Master.Open()
                Exit Do
            Catch ex As IOException When DateTime.Now < limite
                Threading.Thread.Sleep(200)
            Catch ex As SocketException When DateTime.Now < limite
                Threading.Thread.Sleep(200)
            End Try
        Loop
    End Sub

    Public Shared Function RepoRoot() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(d, "EVLETIX.sln"))
            ' BaseDirectory ends with a separator. TrimEnd removes it so that GetDirectoryName
            ' returns the parent folder and not the same folder again.
            d = Path.GetDirectoryName(d.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return d
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Master.Close()
        ' Kill is called only on a process that is still running, because killing a process that
        ' has already exited throws.
        If Not mProcess.HasExited Then mProcess.Kill()
        mProcess.Dispose()
    End Sub

End Class
