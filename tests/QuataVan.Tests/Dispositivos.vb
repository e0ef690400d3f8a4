Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The devices of the tests: the scale stand-in (stubs/BizerbaScale, weighing Peso), the label printer stand-in
''' (stubs/LabelPrinter, its labels in the folder Etiquetas) and the S7 PLC stand-in of the packing line (stubs/S7Plc),
''' started once on free ports and stopped when the tests end; PuertoSinBascula is a port where no scale answers.
''' </summary>
Public Module Dispositivos

    Public Const Peso As Decimal = 152.5D
    Public ReadOnly Property PuertoBascula As Integer = PuertoLibre()
    Public ReadOnly Property PuertoSinBascula As Integer = PuertoLibre()
    Public ReadOnly Property PuertoEtiquetadora As Integer = PuertoLibre()
    Public ReadOnly Property PuertoPlc As Integer = PuertoLibre()
    Public ReadOnly Property Etiquetas As String = Path.Combine(Path.GetTempPath(), "QuataVanT-etiquetas-" & Process.GetCurrentProcess().Id)
    Private ReadOnly _procesos As New List(Of Process)

    Sub New()
        _procesos.Add(Iniciar("BizerbaScale", "--port " & PuertoBascula & " --weight " & Peso.ToString(Globalization.CultureInfo.InvariantCulture)))
        _procesos.Add(Iniciar("LabelPrinter", "--port " & PuertoEtiquetadora & " --dir """ & Etiquetas & """"))
        _procesos.Add(Iniciar("S7Plc", "--port " & PuertoPlc))
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                            _procesos.ForEach(Sub(p) If Not p.HasExited Then p.Kill())
                                                            If Directory.Exists(Etiquetas) Then Directory.Delete(Etiquetas, True)
                                                        End Sub
        Esperar(PuertoBascula)
        Esperar(PuertoEtiquetadora)
        Esperar(PuertoPlc)
    End Sub

    ''' <summary>Starts the stand-ins (once).</summary>
    Public Sub Iniciar()
    End Sub

    ''' <summary>The labels printed so far, oldest first.</summary>
    Public Function Impresas() As String()
        Return If(Directory.Exists(Etiquetas), Directory.GetFiles(Etiquetas, "label-*.prn").OrderBy(Function(f) f).ToArray(), New String() {})
    End Function

    ''' <summary>The label printed after the first n (waits for it a while): its content, "" when none came.</summary>
    Public Function EtiquetaTras(n As Integer) As String
        Hasta(Function() Impresas().Length > n)
        Return If(Impresas().Length > n, File.ReadAllText(Impresas()(n)), "")
    End Function

    Public Function PuertoLibre() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    Private Function Iniciar(Nombre As String, Argumentos As String) As Process
        Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(d.FullName, "stubs", Nombre))
            d = d.Parent
        End While
        Dim dll = New DirectoryInfo(Path.Combine(d.FullName, "stubs", Nombre, "bin")).GetFiles(Nombre & ".dll", SearchOption.AllDirectories).
            OrderByDescending(Function(f) f.LastWriteTimeUtc).First()
        Dim p = Process.Start(New ProcessStartInfo("dotnet", """" & dll.FullName & """ " & Argumentos) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Return p
    End Function

    Private Sub Esperar(Puerto As Integer)
        Dim limite = Now.AddSeconds(30)
        While Now < limite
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

End Module
