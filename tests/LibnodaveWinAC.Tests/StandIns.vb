Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Starts the PLC and scale stand-ins (stubs/S7Plc, stubs/BizerbaScale, run with dotnet) on free
''' loopback ports for the tests of the collection, and stops them afterwards.
''' </summary>
Public Class StandIns
    Implements IDisposable

    ''' <summary>
    ''' The weight is formatted with the invariant culture, so the scale gets "12.345" whatever the
    ''' test machine's locale.
    ''' </summary>
    Public Const Peso As Double = 12.345
    Public ReadOnly PuertoPlc As Integer
    Public ReadOnly PuertoBascula As Integer
    ''' <summary>
    ''' These are the started processes, which Dispose kills.
    ''' </summary>
    Private ReadOnly _Procesos As New List(Of Process)

    ''' <summary>
    ''' Both processes are started before either is waited for, so they boot side by side. The
    ''' constructor returns only once each accepts a TCP connection. Otherwise it throws
    ''' TimeoutException after 30 s for a port.
    ''' </summary>
    Public Sub New()
        PuertoPlc = PuertoLibre()
        _Procesos.Add(Iniciar("S7Plc", "--port " & PuertoPlc))
        PuertoBascula = PuertoLibre()
        _Procesos.Add(Iniciar("BizerbaScale", "--port " & PuertoBascula & " --weight " & Peso.ToString(Globalization.CultureInfo.InvariantCulture)))
        Esperar(PuertoPlc)
        Esperar(PuertoBascula)
    End Sub

    ''' <summary>
    ''' Binding to port 0 makes the OS pick an unused loopback port. The listener is stopped at
    ''' once, so a child process can bind that number.
    ''' </summary>
    Public Shared Function PuertoLibre() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    Private Shared Function Iniciar(Nombre As String, Argumentos As String) As Process
        ' The stand-in's newest build under stubs/<Nombre>/bin, found from the test assembly upwards.
        Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' This climbs parent folders until one holds stubs/<Nombre>. If none does, d becomes
        ' Nothing and the next pass throws.
        While Not Directory.Exists(Path.Combine(d.FullName, "stubs", Nombre))
            d = d.Parent
        End While
        ' The newest <Nombre>.dll under bin, in any configuration folder, is chosen. First throws
        ' if there is none.
        Dim dll = New DirectoryInfo(Path.Combine(d.FullName, "stubs", Nombre, "bin")).GetFiles(Nombre & ".dll", SearchOption.AllDirectories).
            OrderByDescending(Function(f) f.LastWriteTimeUtc).First()
        Dim psi As New ProcessStartInfo("dotnet", """" & dll.FullName & """ " & Argumentos) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Dim p = Process.Start(psi)
        ' Both redirected streams are read asynchronously and discarded, so the child never stalls
        ' on a full pipe.
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Return p
    End Function

    ''' <summary>
    ''' Connection attempts are made every 200 ms until one succeeds or 30 s pass.
    ''' </summary>
    Private Shared Sub Esperar(Puerto As Integer)
        Dim Limite = Now.AddSeconds(30)
        While Now < Limite
            Try
                Using c As New TcpClient()
                    c.Connect(IPAddress.Loopback, Puerto)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(200)
            End Try
        End While
        Throw New TimeoutException("stand-in not listening on port " & Puerto)
    End Sub

    ''' <summary>
    ''' Kill throws InvalidOperationException for a process that has already exited, and that is
    ''' ignored here.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In _Procesos
            Try
                p.Kill()
            Catch ex As InvalidOperationException
            End Try
        Next
    End Sub

End Class

<CollectionDefinition("Stand-ins")>
Public Class StandInsCollection
    Implements ICollectionFixture(Of StandIns)
End Class
