Imports StrDINET
Imports VALRITO.Data

''' <summary>
''' __AdvSoft.ProcesarMarcajesAdvanced against the SQL Server stand-in at SQLSERVER_TEST_ADDRESS (default 127.0.0.1,1433),
''' the library's settings pointed at it. Each test starts from empty tables, employees E1 and E2, and punches of company 6
''' dated from today (D).
''' </summary>
Public Class AdvSoftTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own __AdvSoft and runs the
    ''' constructor below first.
    ''' </summary>
    Private ReadOnly _a As New __AdvSoft()
    ''' <summary>
    ''' Today at midnight; every punch and processing day in these tests is an offset from it.
    ''' </summary>
    Private ReadOnly _d As Date = Now.Date

    ''' <summary>
    ''' The shared constructor runs once, before any instance, and points all three server settings
    ''' at the test server, so both connections used below open there.
    ''' </summary>
    Shared Sub New()
        For Each s In {"ServidorAdvSoft", "ServidorMELVAVEL", "ServidorWSSTR"}
            Global.StrDINET.My.MySettings.Default(s) = If(Environment.GetEnvironmentVariable("SQLSERVER_TEST_ADDRESS"), "127.0.0.1,1433")
        Next
    End Sub

    ''' <summary>
    ''' The schema is created only when RH_Marcajes is missing, and it must exist before the deletes
    ''' that empty each table and before E1 and E2 are inserted.
    ''' </summary>
    Public Sub New()
        If Personas.Schema.GetSchemaTable("RH_Marcajes") Is Nothing Then
            ' StrDINET.sql is read from the folder of the test assembly.
            Personas.Execute(IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(AdvSoftTests).Assembly.Location), "StrDINET.sql")))
        End If
        For Each t In {"RH_Empleados", "RH_MarcajesADV", "RH_Marcajes", "RH_MarcajesProcesamiento", "RH_Fichajes"}
            Personas.Execute("DELETE FROM " & t)
        Next
        ' The punch-clock table lives on the AdvSoft connection, not the Personas one.
        AdvSoft.Execute("DELETE FROM Marcajes")
        Personas.Execute("INSERT INTO RH_Empleados (Empleado) VALUES ('E1'), ('E2')")
    End Sub

    Private ReadOnly Property Personas As IDb
        Get
            Return _a.ConexionWSSTR.Db_Principal
        End Get
    End Property

    Private ReadOnly Property AdvSoft As IDb
        Get
            Return _a.ConexionAdvSoft.Db_Principal
        End Get
    End Property

    ''' <summary>A day of company 6 registered in RH_MarcajesProcesamiento.</summary>
    Private Sub Dia(Dias As Integer, Optional Estado As String = Nothing)
        ' Estado defaults to Nothing; the closed-day test passes "C" instead.
        Personas.ExecuteWithParameters("INSERT INTO RH_MarcajesProcesamiento (EmpresaADV, Fecha, Estado) VALUES (6, @p0, @p1)", _d.AddDays(Dias), Estado)
    End Sub

    ''' <summary>A punch in the punch-clock system, Horas after midnight of D plus Dias.</summary>
    Private Sub Marcaje(Numero As Integer, Empleado As String, Dias As Integer, Horas As Integer, TipoMov As String, Optional Terminal As Integer = 1)
        ' For example, Dias -2 and Horas 22 give 22:00 two days ago; Fecha stores only the date
        ' part, while @p4 fills both TipoMov and TipoMovReal.
        Dim FechaHora = _d.AddDays(Dias).AddHours(Horas)
        AdvSoft.ExecuteWithParameters("INSERT INTO Marcajes (Numero, Empresa, Productor, Fecha, FechaHoraReal, TipoMov, Estado, SubEstado, Terminal, TipoMovReal) VALUES (@p0, 6, @p1, @p2, @p3, @p4, 0, 0, @p5, @p4)",
                                      Numero, Empleado, FechaHora.Date, FechaHora, TipoMov, Terminal)
    End Sub

    ''' <summary>The rows of a query, each as its values joined by spaces (dates as yyyy-MM-dd HH:mm:ss).</summary>
    Private Function Filas(Sql As String) As String()
        ' Dates go through F, so the text does not depend on culture. A NULL value prints as empty
        ' text, which is why expected rows with no Observacion end in a space.
        Return Personas.GetDataTable(Sql).Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) If(TypeOf v Is Date, F(v), v.ToString())))).ToArray()
    End Function

    Private Function F(Fecha As Date) As String
        Return Fecha.ToString("yyyy-MM-dd HH:mm:ss")
    End Function

    Private Function Intervalos() As String()
        Return Filas("SELECT Empleado, FechaIni, FechaFin, TerminalFin, Estado, MinutosIntervalo, FechaJornada, Observacion FROM RH_Marcajes ORDER BY Empleado, FechaIni")
    End Function

    Private Function Enviados() As String()
        Return Filas("SELECT Empleado, FechaIni, FechaFin, Externo FROM RH_Fichajes ORDER BY Empleado, FechaIni")
    End Function

    <Fact>
    Public Sub ConvierteLosMarcajesEnIntervalosYLosEnvia()
        ' Registering day -5 makes the run cover -5 through today, which gives six processing
        ' rows.
        Dia(-5)
        Marcaje(1, "E1", -2, 8, "E")
        Marcaje(2, "E1", -2, 16, "S")
        Marcaje(3, "E2", -2, 22, "E")
        Marcaje(4, "E2", -1, 6, "S")
        _a.ProcesarMarcajesAdvanced()

        Assert.Equal({$"1 E1 {F(_d.AddDays(-2).AddHours(8))} E", $"4 E2 {F(_d.AddDays(-1).AddHours(6))} S"},
                     Filas("SELECT Numero, Productor, FechaHora, TipoMov FROM RH_MarcajesADV WHERE Numero IN (1, 4) ORDER BY Numero"))
        ' The night shift is cut at midnight: its first piece, under two hours, counts for the next day's work.
        Dim finDia = _d.AddDays(-1).AddSeconds(-1)
        ' The E2 shift from 22:00 to 23:59:59 gives 119 whole minutes, and its FechaJornada is day
        ' -1. E1's shift from 8 to 16 gives 480.
        Assert.Equal({$"E1 {F(_d.AddDays(-2).AddHours(8))} {F(_d.AddDays(-2).AddHours(16))} 1 OK 480 {F(_d.AddDays(-2))} ",
                      $"E2 {F(_d.AddDays(-2).AddHours(22))} {F(finDia)} 1 OK 119 {F(_d.AddDays(-1))} ",
                      $"E2 {F(_d.AddDays(-1))} {F(_d.AddDays(-1).AddHours(6))} 1 OK 360 {F(_d.AddDays(-1))} "}, Intervalos())
        Assert.Equal({$"E1 {F(_d.AddDays(-2).AddHours(8))} {F(_d.AddDays(-2).AddHours(16))} 1",
                      $"E2 {F(_d.AddDays(-2).AddHours(22))} {F(finDia)} 1",
                      $"E2 {F(_d.AddDays(-1))} {F(_d.AddDays(-1).AddHours(6))} 1"}, Enviados())
        ' Every day from the one registered to today, processed now; those older than three days closed.
        Assert.Equal(Enumerable.Range(-5, 6).Select(Function(i) $"{F(_d.AddDays(i))} {If(i <= -3, "C", "")}").ToArray(),
                     Filas("SELECT Fecha, Estado FROM RH_MarcajesProcesamiento ORDER BY Fecha"))
        Assert.All(Personas.GetDataTable("SELECT FechaProcesado FROM RH_MarcajesProcesamiento").Rows.Cast(Of DataRow)(), Sub(r) Assert.Equal(_d, CDate(r(0)).Date))
    End Sub

    <Fact>
    Public Sub UnaEntradaSinSalidaQuedaKOYNoSeEnvia()
        Dia(-2)
        Marcaje(1, "E1", -1, 8, "E")
        Marcaje(2, "E1", -1, 9, "E")
        Marcaje(3, "E1", -1, 17, "S")
        _a.ProcesarMarcajesAdvanced()

        ' The entry at 8 has no exit before the next entry, so it stays KO with FechaFin MinValue,
        ' terminal 0 and 0 minutes. The 9 to 17 pair is OK.
        Assert.Equal({$"E1 {F(_d.AddDays(-1).AddHours(8))} {F(Date.MinValue)} 0 KO 0 {F(_d.AddDays(-1))} Entrada sin la correspondiente salida",
                      $"E1 {F(_d.AddDays(-1).AddHours(9))} {F(_d.AddDays(-1).AddHours(17))} 1 OK 480 {F(_d.AddDays(-1))} "}, Intervalos())
        ' Only the OK interval reaches RH_Fichajes.
        Assert.Equal({$"E1 {F(_d.AddDays(-1).AddHours(9))} {F(_d.AddDays(-1).AddHours(17))} 1"}, Enviados())
    End Sub

    <Fact>
    Public Sub OtraPasadaActualizaSinDuplicar()
        Dia(-2)
        Marcaje(1, "E1", -1, 8, "E")
        Marcaje(2, "E1", -1, 16, "S")
        _a.ProcesarMarcajesAdvanced()
        ' Changing the terminal between passes checks that a second pass updates rows in place
        ' rather than adding new ones.
        AdvSoft.Execute("UPDATE Marcajes SET Terminal = 3 WHERE Numero = 2")
        _a.ProcesarMarcajesAdvanced()

        Assert.Equal({"1 1", "2 3"}, Filas("SELECT Numero, Terminal FROM RH_MarcajesADV ORDER BY Numero"))
        Assert.Equal({$"E1 {F(_d.AddDays(-1).AddHours(8))} {F(_d.AddDays(-1).AddHours(16))} 3 OK 480 {F(_d.AddDays(-1))} "}, Intervalos())
        Assert.Equal({$"E1 {F(_d.AddDays(-1).AddHours(8))} {F(_d.AddDays(-1).AddHours(16))} 1"}, Enviados())
        ' Days -2, -1 and today give three rows after both passes, with none duplicated.
        Assert.Equal(3, Personas.GetQueryValue_int("SELECT COUNT(*) FROM RH_MarcajesProcesamiento"))
    End Sub

    <Fact>
    Public Sub UnDiaCerradoNoSeVuelveAProcesar()
        Dia(-1, "C")
        Marcaje(1, "E1", -1, 8, "E")
        Marcaje(2, "E1", -1, 16, "S")
        _a.ProcesarMarcajesAdvanced()

        ' Day -1 is closed, so its punches are neither copied nor turned into intervals.
        Assert.Empty(Filas("SELECT * FROM RH_MarcajesADV"))
        Assert.Empty(Intervalos())
        ' The closed day keeps "C" and gets no FechaProcesado, while today's row is added and
        ' processed.
        Assert.Equal({$"{F(_d.AddDays(-1))} C ", $"{F(_d)}  True"},
                     Filas("SELECT Fecha, Estado, CASE WHEN FechaProcesado IS NULL THEN '' ELSE 'True' END FROM RH_MarcajesProcesamiento ORDER BY Fecha"))
    End Sub

End Class
