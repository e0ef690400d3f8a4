Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports StrMaestroDX

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One UI thread for every test, a factory database made from 011_QuataVan/db/QuataVan.sql on the SQL Server
''' stand-in (SQLSERVER_TEST_ADDRESS, default 127.0.0.1,1433), the core's setup file pointing at it and at the scales
''' and the line PLCs of Dispositivos, and
''' QuataVan started as the program starts (ModSubs.Main).
''' </summary>
Public Module Ui

    Private ReadOnly _invoker As Control
    Private _qv As __QuataVan
    Private _main As FormProduccion

    Public ReadOnly Property Direccion As String = If(Environment.GetEnvironmentVariable("SQLSERVER_TEST_ADDRESS"), "127.0.0.1,1433")
    Public ReadOnly Property BaseDatos As String = "T" & Date.Now.ToString("HHmmssfff")

    Sub New()
        ' The program runs under the Spanish culture, as at the plant (LANG=es_ES.UTF-8 in the README's command).
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("es-ES")
        ' The devices' stand-ins start before any other thread of the tests does.
        Dispositivos.Iniciar()
        Dim listo As New ManualResetEventSlim()
        Dim c As Control = Nothing
        Dim t As New Thread(Sub()
                                c = New Control()
                                c.CreateControl()
                                listo.Set()
                                Application.Run()
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        listo.Wait()
        _invoker = c
        CrearBaseDatos()
    End Sub

    ''' <summary>The database, made from the schema and seed script, and the setup file beside the program naming it.</summary>
    Private Sub CrearBaseDatos()
        Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(d.FullName, "011_QuataVan", "db", "QuataVan.sql"))
            d = d.Parent
        End While
        Dim cs = "Data Source=" & Direccion & ";Initial Catalog=master;User ID=sa;Password=sa"
        Using cn As New SqlClient.SqlConnection(cs)
            cn.Open()
            ' The scripts make the databases QuataVan, SGI and SGA: here ones of the test's own.
            For Each db In {"QuataVan", "SGI", "SGA"}
                Dim script = File.ReadAllText(Path.Combine(d.FullName, "011_QuataVan", "db", db & ".sql"))
                Using cmd As New SqlClient.SqlCommand(script.Replace("DATABASE " & db, "DATABASE " & db & BaseDatos).Replace("USE " & db, "USE " & db & BaseDatos), cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            ' The workstation's label printers: the printer stand-in.
            Using cmd As New SqlClient.SqlCommand("UPDATE QuataVan" & BaseDatos & ".dbo.P_Maquinas SET IP='127.0.0.1:" & PuertoEtiquetadora & "' WHERE Maquina IN ('ET21','ET21B')", cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        File.WriteAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StrTraza.yml"),
            {"Server: " & Direccion, "Database: QuataVan" & BaseDatos, "User: sa", "Password: sa", "Company: ECM", "CompanyBranch: 01",
             "WorkStation: PUESTO1", "AppProfile: PRODUCCION", "Proceso: CYE", "LineaProduccion: C21", "LineasProduccionPosibles: C21;C22", "SGI_Server: " & Direccion, "SGI_Database: SGI" & BaseDatos, "SGA_Server: " & Direccion, "SGA_Database: SGA" & BaseDatos,
             "ZonaProd: SALA1", "Bascula: 127.0.0.1:" & PuertoBascula & ";127.0.0.1:" & PuertoSinBascula,
             $"PlcPaletizador1: 127.0.0.1:{PuertoPlc},0,2,{LineaEncajado.DB_ROBOT}", $"PlcCajasS7: 127.0.0.1:{PuertoPlc},0,2,{LineaEncajado.DB_CAJAS}",
             $"PlcEnfardado: 127.0.0.1:{PuertoPlc},0,2,{LineaEncajado.DB_ENFARDADO}", $"PlcPuntosDecision: 127.0.0.1:{PuertoPlc},0,2,{LineaEncajado.DB_PUNTOS}"})
    End Sub

    ''' <summary>Runs a on the UI thread; its exception is the caller's.</summary>
    Public Sub Run(a As Action)
        Dim err As Exception = Nothing
        _invoker.Invoke(New Action(Sub()
                                       Try
                                           a()
                                       Catch e As Exception
                                           err = e
                                       End Try
                                   End Sub))
        If err IsNot Nothing Then ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    Public Function Run(Of T)(f As Func(Of T)) As T
        Dim r As T
        Run(Sub() r = f())
        Return r
    End Function

    ''' <summary>The program's main window, started once by ModSubs.Main (its modal loop runs on the UI thread).</summary>
    Public ReadOnly Property Principal As FormProduccion
        Get
            If _main Is Nothing Then
                _invoker.BeginInvoke(New Action(Sub() ModSubs.Main({})))
                Dim limite = Date.Now.AddSeconds(30)
                While _main Is Nothing AndAlso Date.Now < limite
                    Thread.Sleep(100)
                    _main = Run(Function() Application.OpenForms.OfType(Of FormProduccion)().FirstOrDefault(Function(f) f.Visible))
                End While
                Run(Sub() Pump())
            End If
            Return _main
        End Get
    End Property

    ''' <summary>The program's __QuataVan (the one its main window works with).</summary>
    Public ReadOnly Property QV As __QuataVan
        Get
            If _qv Is Nothing Then _qv = Obtener(Of __QuataVan)(Principal, "_strProd")
            Return _qv
        End Get
    End Property

    ''' <summary>Lets the UI thread handle what is waiting.</summary>
    Public Sub Pump(Optional ms As Integer = 300)
        Dim fin = Date.Now.AddMilliseconds(ms)
        While Date.Now < fin
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Waits until cond holds (at most ms), pumping when on the UI thread (X11 is the UI thread's alone).</summary>
    Public Sub Hasta(cond As Func(Of Boolean), Optional ms As Integer = 5000)
        Dim fin = Date.Now.AddMilliseconds(ms)
        While Not cond() AndAlso Date.Now < fin
            If Not _invoker.InvokeRequired Then Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Answers the next window of type T that shows (a modal one while it runs).</summary>
    Public Sub Responder(Of T As Form)(act As Action(Of T), Optional cual As Func(Of T, Boolean) = Nothing)
        Dim conocidas = Application.OpenForms.Cast(Of Form)().ToList()
        Dim reloj As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler reloj.Tick, Sub()
                                   Dim f = Application.OpenForms.Cast(Of Form)().OfType(Of T)().LastOrDefault(Function(x) x.Visible AndAlso Not conocidas.Contains(x) AndAlso (cual Is Nothing OrElse cual(x)))
                                   If f Is Nothing Then Return
                                   reloj.Stop()
                                   reloj.Dispose()
                                   act(f)
                               End Sub
        reloj.Start()
    End Sub

    ''' <summary>Answers the next message box with the button of result r (texto gets its text).</summary>
    Public Sub ResponderMensaje(r As DialogResult, Optional visto As Action(Of Form) = Nothing)
        Responder(Of Form)(Sub(f)
                               visto?.Invoke(f)
                               f.Controls.OfType(Of Button)().First(Function(b) b.DialogResult = r OrElse b.Text.Replace("&", "") = r.ToString()).PerformClick()
                           End Sub, Function(f) f.GetType().Name = "MessageBoxForm")
    End Sub

    Public Function Obtener(Of T)(o As Object, nombre As String) As T
        Dim tp = o.GetType()
        While tp IsNot Nothing
            ' A WithEvents field is kept as "_" & its name.
            Dim f = If(tp.GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase),
                       tp.GetField("_" & nombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase))
            If f IsNot Nothing Then Return CType(f.GetValue(o), T)
            tp = tp.BaseType
        End While
        Throw New MissingFieldException(o.GetType().Name, nombre)
    End Function

    ''' <summary>Clicks a bar item of the form (its field's name) and lets the windows it opens show.</summary>
    Public Sub Pulsar(form As Object, item As String)
        Obtener(Of BarItem)(form, item).PerformClick()
        Pump(200)
    End Sub

    Public Function Buscar(Of T As Control)(padre As Control, nombre As String) As T
        Return CType(padre.Controls.Find(nombre, True).First(), T)
    End Function

    ''' <summary>The master window with that title that the click opened, its rows as they are now.</summary>
    Public Function Maestro(titulo As String) As FMaestro
        Dim f = Application.OpenForms.OfType(Of FMaestro)().Last(Function(x) x.Text = titulo)
        BarraMaestro(f, "Actualizar")
        Return f
    End Function

    ''' <summary>Clicks the item of a master window's bar with that caption.</summary>
    Public Sub BarraMaestro(f As FMaestro, caption As String)
        f.Z_BarManager.Bars(0).ItemLinks.Cast(Of BarItemLink)().First(Function(l) l.Item.Caption = caption).Item.PerformClick()
        Pump(200)
    End Sub

    ''' <summary>The rows a grid shows.</summary>
    Public Function Filas(grid As DevExpress.XtraGrid.GridControl) As DataRow()
        Dim v = CType(grid.MainView, DevExpress.XtraGrid.Views.Grid.GridView)
        Return Enumerable.Range(0, v.RowCount).Select(Function(i) v.GetDataRow(i)).ToArray()
    End Function

    ''' <summary>Focuses the grid row of a master window whose column holds value.</summary>
    Public Sub Enfocar(f As FMaestro, columna As String, valor As Object)
        Dim v = CType(Buscar(Of DevExpress.XtraGrid.GridControl)(f, "GridMaestro").MainView, DevExpress.XtraGrid.Views.Grid.GridView)
        For i = 0 To v.RowCount - 1
            If Equals(v.GetDataRow(i)(columna).ToString(), valor.ToString()) Then v.FocusedRowHandle = i : Return
        Next
        Throw New Exception(valor.ToString() & " no está en la lista")
    End Sub

    ''' <summary>Fills the new/edit dialog's fields ("col", value, ...) and accepts it.</summary>
    Public Sub Rellenar(dialogo As Form, ParamArray camposYValores As Object())
        For i = 0 To camposYValores.Length - 1 Step 2
            Buscar(Of BaseEdit)(dialogo, CStr(camposYValores(i))).EditValue = camposYValores(i + 1)
        Next
        Buscar(Of SimpleButton)(dialogo, "BAceptar").PerformClick()
    End Sub

End Module
