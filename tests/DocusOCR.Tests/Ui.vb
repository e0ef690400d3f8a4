Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports DevExpress.XtraBars

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One UI thread for every test; the ERP stand-in pointed at the SQL Server stand-in that holds the ERP's schema and
''' seed (SQLSERVER_TEST_ADDRESS, default 127.0.0.1,1433); the licence API stand-in at SATTY_API_URL.
''' </summary>
Public Module Ui

    Private ReadOnly _invoker As Control
    Public ReadOnly Property Carpeta As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly Property ServidorSql As String = If(Environment.GetEnvironmentVariable("SQLSERVER_TEST_ADDRESS"), "127.0.0.1,1433")

    Sub New()
        Environment.SetEnvironmentVariable("A3ERP_SQL_SERVER", ServidorSql)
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
    End Sub

    ''' <summary>DocusOCR's setup file (Docus.yaml beside the program), as FConfiguracion writes it.</summary>
    Public Sub Configurar(Optional usuario As String = "ADMIN", Optional password As String = "admin", Optional empresa As String = "DEMO", Optional retardo As Integer = 250)
        File.WriteAllLines(Path.Combine(Carpeta, "Docus.yaml"), {"---", "LicenceULID: ", "a3Erp_User: " & usuario,
                           "a3Erp_Password: " & VALRITO.Types.Text.Encrypt(password, 0), "a3Erp_ForceLogin: False", "a3Erp_Company: " & empresa,
                           "a3Erp_OnlyAccounting: False", "a3Erp_DefaultArticleColumn: PARAM1", "a3Erp_NewAccountingAccountsPrefix: 629", "IntroDelay: " & retardo})
    End Sub

    ''' <summary>
    ''' DocusOCR's main window behind the licence gate: what its Load creates (the settings and, through ConectarTodo,
    ''' the session) without that Load, which ends the program at the gate.
    ''' </summary>
    Public Function Principal() As FrmMain
        Dim d = Ajustes()
        Dim f As FrmMain = Nothing
        Run(Sub()
                f = New FrmMain()
                Dim load = GetType(FrmMain).GetMethod("FrmMain_Load", BindingFlags.Instance Or BindingFlags.NonPublic)
                RemoveHandler f.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), f, load), EventHandler)
                Fijar(f, "_d", d)
                f.Show()
                Invocar(f, "ConectarTodo", d.A3Erp_Company)
            End Sub)
        Return f
    End Function

    ''' <summary>The settings as the start reads them (on the UI thread, where a refused licence shows its message).</summary>
    Public Function Ajustes() As __StrDocus
        Return Esperar(Run(Function() __StrDocus.CreateAsync()))
    End Function

    ''' <summary>Closes the window as the user does (its closing handler ends the session).</summary>
    Public Sub Cerrar(f As Form)
        Run(Sub() f.Close())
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

    ''' <summary>Waits until cond (read on the UI thread) holds, at most ms.</summary>
    Public Sub Hasta(cond As Func(Of Boolean), Optional ms As Integer = 10000)
        Dim fin = Date.Now.AddMilliseconds(ms)
        While Not Run(cond) AndAlso Date.Now < fin
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>Clicks a bar item of the form (the name of its field).</summary>
    Public Sub Pulsar(form As Object, item As String)
        Run(Sub() Obtener(Of BarItem)(form, item).PerformClick())
    End Sub

    ''' <summary>Acts on the next window of type T that shows (a modal one while it runs), on the UI thread.</summary>
    Public Sub Responder(Of T As Form)(act As Action(Of T), Optional cual As Func(Of T, Boolean) = Nothing)
        Run(Sub()
                Dim conocidas = Application.OpenForms.Cast(Of Form)().ToList()
                Dim reloj As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler reloj.Tick, Sub()
                                           Dim f = Application.OpenForms.OfType(Of T)().LastOrDefault(Function(x) x.Visible AndAlso Not conocidas.Contains(x) AndAlso (cual Is Nothing OrElse cual(x)))
                                           If f Is Nothing Then Return
                                           reloj.Dispose()
                                           act(f)
                                       End Sub
                reloj.Start()
            End Sub)
    End Sub

    ''' <summary>Answers the next n message boxes (with boton); what they said is the result of the task.</summary>
    Public Function Mensajes(n As Integer, Optional boton As DialogResult = DialogResult.OK) As Tasks.Task(Of String())
        Dim textos As New List(Of String)
        Dim hecho As New Tasks.TaskCompletionSource(Of String())()
        Run(Sub()
                Dim vistas = Application.OpenForms.Cast(Of Form)().ToList()
                Dim reloj As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler reloj.Tick, Sub()
                                           For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm" AndAlso Not vistas.Contains(x)).ToList()
                                               vistas.Add(f)
                                               textos.Add(Obtener(Of String)(f, "msgbox_text"))
                                               f.DialogResult = boton
                                           Next
                                           If textos.Count < n Then Return
                                           reloj.Dispose()
                                           hecho.SetResult(textos.ToArray())
                                       End Sub
                reloj.Start()
            End Sub)
        Return hecho.Task
    End Function

    ''' <summary>Runs a on the UI thread, answering the message boxes it shows meanwhile; what they said.</summary>
    Public Function Avisos(a As Action) As String()
        Dim textos As New List(Of String)
        Run(Sub()
                Dim reloj As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler reloj.Tick, Sub()
                                           For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm" AndAlso x.DialogResult = DialogResult.None).ToList()
                                               textos.Add(Obtener(Of String)(f, "msgbox_text"))
                                               f.DialogResult = DialogResult.OK
                                           Next
                                       End Sub
                reloj.Start()
                Try
                    a()
                Finally
                    reloj.Dispose()
                End Try
            End Sub)
        Return textos.ToArray()
    End Function

    ''' <summary>The text of the next message box, answered with boton.</summary>
    Public Function Mensaje(Optional boton As DialogResult = DialogResult.OK) As Tasks.Task(Of String)
        Return Mensajes(1, boton).ContinueWith(Function(t) t.Result(0))
    End Function

    ''' <summary>What the task gives, once it is done (at most ms).</summary>
    Public Function Esperar(Of T)(tarea As Tasks.Task(Of T), Optional ms As Integer = 15000) As T
        Assert.True(tarea.Wait(ms), "No apareció lo esperado")
        Return tarea.Result
    End Function

    ''' <summary>The text of an alert window (DxFW.Alerts) showing now whose text holds parte.</summary>
    Public Function Alerta(parte As String) As String
        Dim texto As String = Nothing
        Hasta(Function()
                  texto = Application.OpenForms.Cast(Of Form)().SelectMany(Function(f) f.Controls.OfType(Of Label)()).
                      Select(Function(l) l.Text).FirstOrDefault(Function(s) s.Contains(parte))
                  Return texto IsNot Nothing
              End Function)
        Return texto
    End Function

    ''' <summary>The open window whose title is titulo, once it shows.</summary>
    Public Function Ventana(titulo As String) As Form
        Dim f As Form = Nothing
        Hasta(Function()
                  f = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Text = titulo AndAlso x.Visible)
                  Return f IsNot Nothing
              End Function)
        Return f
    End Function

    ''' <summary>The rows of the first grid of the window (a DataGridView or a grid bound to a DataTable).</summary>
    Public Function Filas(f As Form) As DataRow()
        Return Run(Function()
                       Dim grid = Buscar(Of DevExpress.XtraGrid.GridControl)(f)
                       Dim t = CType(If(grid IsNot Nothing, grid.DataSource, Buscar(Of DataGridView)(f).DataSource), DataTable)
                       Return If(t?.Rows.Cast(Of DataRow)().ToArray(), {})
                   End Function)
    End Function

    Public Function Buscar(Of T As Control)(padre As Control) As T
        For Each c As Control In padre.Controls
            If TypeOf c Is T Then Return CType(c, T)
            Dim d = Buscar(Of T)(c)
            If d IsNot Nothing Then Return d
        Next
        Return Nothing
    End Function

    Private Function Campo(o As Object, nombre As String) As FieldInfo
        Dim tp = o.GetType()
        While tp IsNot Nothing
            ' A WithEvents field is kept as "_" & its name.
            Dim f = If(tp.GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public),
                       tp.GetField("_" & nombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public))
            If f IsNot Nothing Then Return f
            tp = tp.BaseType
        End While
        Throw New MissingFieldException(o.GetType().Name, nombre)
    End Function

    Public Function Obtener(Of T)(o As Object, nombre As String) As T
        Return CType(Campo(o, nombre).GetValue(o), T)
    End Function

    Public Sub Fijar(o As Object, nombre As String, valor As Object)
        Campo(o, nombre).SetValue(o, valor)
    End Sub

    Public Function Invocar(o As Object, metodo As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, args)
    End Function

End Module
