' Imports one company's clock punches per day into RH_MarcajesADV, pairs them into entry/exit
' intervals stored in RH_Marcajes, and copies the valid intervals into RH_Fichajes.
' ProcesarMarcajesAdvanced drives the run. It keeps one RH_MarcajesProcesamiento row per day and
' makes three passes over the open days: VolcarMarcajes for every day, then ProcesarMarcajes, then
' EnviarMarcajesApp. Last, it closes days older than three days. ProcesarMarcajes walks each
' Productor's punches in time order and hands cross-midnight cases to EmparejarConDiaAnterior or
' EmparejarConDiaPosterior, and every interval is written through GrabarMarcaje. Connections and
' table wrappers are created on first use and then reused by every method of the instance.
Imports StrMaestroDX
Imports StrExtensiones.Extensiones
Imports VALRITO

Public Class __AdvSoft

#Region "Conexiones"
    ''' <summary>
    ''' Each connection field stays Nothing until its property is first read; the property then
    ''' builds it once and keeps it for the life of the instance.
    ''' </summary>
    Private _cnxAdvSoft As __Conexion
    Private _cnxMELVAVEL As __Conexion
    Private _cnxWSSTR As __Conexion

    ''' <summary>
    ''' Built by DameConexionAdvSoft on first access; later reads return the same __Conexion, so
    ''' every DbAdvSoft call shares one connector.
    ''' </summary>
    Public ReadOnly Property ConexionAdvSoft() As __Conexion
        Get
            If _cnxAdvSoft Is Nothing Then _cnxAdvSoft = DameConexionAdvSoft()
            Return _cnxAdvSoft
        End Get
    End Property

    Public ReadOnly Property ConexionMELVAVEL() As __Conexion
        Get
            If _cnxMELVAVEL Is Nothing Then _cnxMELVAVEL = DameConexionMELVAVEL()
            Return _cnxMELVAVEL
        End Get
    End Property

    Public ReadOnly Property ConexionWSSTR() As __Conexion
        Get
            If _cnxWSSTR Is Nothing Then _cnxWSSTR = DameConexionWSSTR()
            Return _cnxWSSTR
        End Get
    End Property

    ''' <summary>
    ''' Used only by VolcarMarcajes, to read the source punches.
    ''' </summary>
    Private ReadOnly Property DbAdvSoft() As VALRITO.Data.IDb
        Get
            Return ConexionAdvSoft.Db_Principal
        End Get
    End Property

    ''' <summary>
    ''' Every step after the import reads and writes through this connection: RH_MarcajesADV,
    ''' RH_Marcajes, RH_Fichajes and RH_MarcajesProcesamiento.
    ''' </summary>
    Private ReadOnly Property DbWSSTR() As VALRITO.Data.IDb
        Get
            Return ConexionWSSTR.Db_Principal
        End Get
    End Property
#End Region


#Region "Tablas"
    Private _MarcajesADV As __MarcajesADV
    Private _Marcajes As __Marcajes
    Private _MarcajesProcesamiento As __MarcajesProcesamiento

    ''' <summary>
    ''' All three table wrappers are built on ConexionWSSTR, so they and DbWSSTR work against the
    ''' same database.
    ''' </summary>
    Public ReadOnly Property MarcajesADV() As __MarcajesADV
        Get
            If _MarcajesADV Is Nothing Then _MarcajesADV = New __MarcajesADV(ConexionWSSTR)
            Return _MarcajesADV
        End Get
    End Property
    ''' <summary>
    ''' Wraps RH_MarcajesADV, the local copy of imported punches; "Numero" given to Crear_DD is the
    ''' value VolcarMarcajes passes to Existe and Actualizar.
    ''' </summary>
    Public Class __MarcajesADV
        Inherits __Maestro

        Public Sub New(ByVal Conexion_ As __Conexion)
            MyBase.New(Conexion_, "RH_MarcajesADV", Crear_DD("RH_MarcajesADV", "MAA", "Numero", , , "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observacion", False, 0, "", "", "", "", ""), "MarcajesADV")
        End Sub
    End Class

    Public ReadOnly Property Marcajes() As __Marcajes
        Get
            If _Marcajes Is Nothing Then _Marcajes = New __Marcajes(ConexionWSSTR)
            Return _Marcajes
        End Get
    End Property
    ''' <summary>
    ''' Wraps RH_Marcajes, where GrabarMarcaje stores computed intervals and where ProcesarMarcajes
    ''' deletes a productor's day before rebuilding it.
    ''' </summary>
    Public Class __Marcajes
        Inherits __Maestro

        Public Sub New(ByVal Conexion_ As __Conexion)
            MyBase.New(Conexion_, "RH_Marcajes", Crear_DD("RH_Marcajes", "MA", "IdMarcaje", , , "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observacion", False, 0, "", "", "", "", ""), "Marcajes")
        End Sub
    End Class

    Public ReadOnly Property MarcajesProcesamiento() As __MarcajesProcesamiento
        Get
            If _MarcajesProcesamiento Is Nothing Then _MarcajesProcesamiento = New __MarcajesProcesamiento(ConexionWSSTR)
            Return _MarcajesProcesamiento
        End Get
    End Property
    ''' <summary>
    ''' Wraps RH_MarcajesProcesamiento, one row per company and day; IdProcesado is the id
    ''' ProcesarMarcajesAdvanced passes to Actualizar.
    ''' </summary>
    Public Class __MarcajesProcesamiento
        Inherits __Maestro

        Public Sub New(ByVal Conexion_ As __Conexion)
            MyBase.New(Conexion_, "RH_MarcajesProcesamiento", Crear_DD("RH_MarcajesProcesamiento", "MP", "IdProcesado", , , "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observacion", False, 0, "", "", "", "", ""), "MarcajesProcesamiento")
        End Sub
    End Class
#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region "Conexiones"

    ''' <summary>
    ''' The connection string joins the server from My.Settings with a fixed database and user; the
    ''' same pattern is repeated in the two functions below.
    ''' </summary>
    Private Function DameConexionAdvSoft() As __Conexion
        Dim ConnectionString As String = ""
        ConnectionString = ConnectionString & "" & String.Format("Server={0};Database={1};User={2};Password={3};Encrypt=False", My.Settings.ServidorAdvSoft, "AdvSoft.Integrator", "svc_integracion", "<PASSWORD>")
        Dim db_ As VALRITO.Data.IDb = VALRITO.Tools.GetDbConnector("Adv", VALRITO.Data.DbTypes.SQLServer, ConnectionString)
        Return New __Conexion(db_)
    End Function

    Private Function DameConexionMELVAVEL() As __Conexion
        Dim ConnectionString As String = ""
        ConnectionString = ConnectionString & "" & String.Format("Server={0};Database={1};User={2};Password={3}", My.Settings.ServidorMELVAVEL, "MELVAVEL", "svc_lectura", "<PASSWORD>")
        Dim db_ As VALRITO.Data.IDb = VALRITO.Tools.GetDbConnector("MELVAVEL", VALRITO.Data.DbTypes.SQLServer, ConnectionString)
        Return New __Conexion(db_)
    End Function

    Private Function DameConexionWSSTR() As __Conexion
        Dim ConnectionString As String = ""
        ConnectionString = ConnectionString & "" & String.Format("Server={0};Database={1};User={2};Password={3}", My.Settings.ServidorWSSTR, "Personas", "svc_personal", "<PASSWORD>")
        Dim db_ As VALRITO.Data.IDb = VALRITO.Tools.GetDbConnector("", VALRITO.Data.DbTypes.SQLServer, ConnectionString)
        Return New __Conexion(db_)
    End Function

#End Region

#Region "Importación de Marcajes y detección de Intervalos"

    ''' <summary>
    ''' GrabarMarcaje turns these into the text "OK" or "KO" in RH_Marcajes.Estado, and
    ''' EnviarMarcajesApp sends only rows holding 'OK'.
    ''' </summary>
    Private Enum EnumEstados
        OK
        KO
    End Enum

    ''' <summary>
    ''' Copies one company's punches for one date from DbAdvSoft into RH_MarcajesADV, inserting new
    ''' Numero values and overwriting existing ones, so running it twice for a day updates rather
    ''' than duplicates.
    ''' </summary>
    Private Sub VolcarMarcajes(ByVal Empresa_ As Integer, ByVal Fecha_ As Date)
        Dim Sql_ As String = ""

        Sql_ = Sql_ & "" & _
        String.Format("SELECT * FROM Marcajes{0}", vbCrLf) & _
        String.Format(" WHERE Empresa = {0}{1}", DbAdvSoft.ToSql(Empresa_), vbCrLf) & _
        String.Format(" AND Fecha = {0}", DbAdvSoft.ToSql(Fecha_))
        Dim dt As DataTable = DbAdvSoft.GetDataTable(Sql_)
        ' Each row runs in its own Try, so a row that throws is left out and the remaining rows
        ' are still copied.
        For Each dr As DataRow In dt.Rows
            Try
                Dim Numero_ As Integer = DbAdvSoft.GetValue_int(dr("Numero"))
                Dim Empresa_ADV As Integer = DbAdvSoft.GetValue_int(dr("Empresa"))
                Dim Productor As String = DbAdvSoft.GetValue_s(dr("Productor"))
                ' Fecha and FechaHoraReal are cast directly, so a DBNull in either throws and that
                ' row is skipped by the Catch.
                Dim Fecha As Date = dr("Fecha")
                Dim FechaHoraReal As Date = dr("FechaHoraReal")
                Dim TipoMov As String = DbAdvSoft.GetValue_s(dr("TipoMov"))
                Dim Estado As Integer = DbAdvSoft.GetValue_int(dr("Estado"))
                Dim SubEstado As Integer = DbAdvSoft.GetValue_int(dr("SubEstado"))
                Dim Terminal As Integer = DbAdvSoft.GetValue_int(dr("Terminal"))
                Dim TipoMovReal As String = DbAdvSoft.GetValue_s(dr("TipoMovReal"))

                ' FechaHoraReal is stored under FechaHora, the column ProcesarMarcajes and the
                ' Emparejar methods order and pair by; Campos_ and Valores_ must stay
                ' index-aligned.
                Dim Campos_() As String = {"Numero", "Empresa", "Productor", "FechaHora", "TipoMov", "Estado", "SubEstado", "Terminal", "TipoMovReal", "Fecha"}
                Dim Valores_() As Object = {Numero_, Empresa_ADV, Productor, FechaHoraReal, TipoMov, Estado, SubEstado, Terminal, TipoMovReal, Fecha}
                ' Existe on Numero chooses between update and insert, which keeps reimports of the
                ' same day idempotent.
                If MarcajesADV.Existe(Numero_) Then
                    MarcajesADV.Actualizar(Numero_, Campos_, Valores_)
                Else
                    MarcajesADV.Nuevo(Campos_, Valores_)
                End If

            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds RH_Marcajes for one company and date. Rows come sorted by Productor then FechaHora,
    ''' and each is compared with the row before it: an "S" right after an "E" of the same productor
    ''' gives an OK interval, and unmatched punches are stored as KO. The JOIN limits the rows to
    ''' productors that match an Empleado in RH_Empleados.
    ''' </summary>
    Private Sub ProcesarMarcajes(ByVal Empresa_ As Integer, ByVal Fecha_ As Date)
        Dim sql_ As String = ""

        sql_ = sql_ & "" & _
        "SELECT M.* " & vbCrLf & _
        "FROM RH_MarcajesADV M" & vbCrLf & _
        "JOIN RH_Empleados E ON E.Empleado = M.Productor " & vbCrLf & _
        "WHERE M.Empresa = " & Empresa_ & vbCrLf & _
        "  AND M.Fecha = " & DbWSSTR.ToSql(Fecha_) & vbCrLf & _
        "ORDER BY M.Empresa, M.Productor, M.FechaHora" & vbCrLf
        Dim dt As DataTable = DbWSSTR.GetDataTable(sql_)
        ' An index loop is used because the previous row (i_ - 1) is needed at each step.
        For i_ As Integer = 0 To dt.Rows.Count - 1
            Try
                Dim Borrar_ As Boolean
                Dim dr_ As DataRow = dt.Rows(i_)
                Dim dr_ant As DataRow = Nothing

                Dim Productor_ = DbWSSTR.GetValue_s(dr_("Productor"))
                Dim FechaHora_ As Date = dr_("FechaHora")
                Dim TipoMov_ As String = DbWSSTR.GetValue_s(dr_("TipoMov"))
                Dim Terminal_ As Integer = DbWSSTR.GetValue_int(dr_("Terminal"))
                Dim ProductorAnt_ = ""
                Dim FechaHoraAnt_ As Date = Nothing
                Dim TipoMovAnt_ As String = ""
                Dim TerminalAnt_ As Integer = 0

                ' At i_ = 0 the previous values keep their defaults, so ProductorAnt_ is "" and
                ' the first row always starts a new productor.
                If i_ > 0 Then
                    dr_ant = dt.Rows(i_ - 1)
                    ProductorAnt_ = DbWSSTR.GetValue_s(dr_ant("Productor"))
                    FechaHoraAnt_ = dr_ant("FechaHora")
                    TipoMovAnt_ = DbWSSTR.GetValue_s(dr_ant("TipoMov"))
                    TerminalAnt_ = DbWSSTR.GetValue_int(dr_ant("Terminal"))
                End If

                '------------------------------------------------------------------------------
                ' Inicialmente borraremos intervalos del productor en esa fecha
                '------------------------------------------------------------------------------
                If Productor_ <> ProductorAnt_ Then
                    ' Borrar_ marks the first row of each productor; that productor's intervals
                    ' for Fecha_ are deleted before new ones are written, so rerunning a day
                    ' replaces rather than adds.
                    Borrar_ = True
                    Dim Where_ As String = ""
                    Where_ = Where_ & "Empleado=" & Productor_.SQL_EntreComillas & vbCrLf
                    Where_ = Where_ & "AND Fecha = " & DbWSSTR.ToSql(Fecha_)
                    Marcajes.Borrar_C(Where_)
                Else
                    Borrar_ = False
                End If

                ' On a productor change dr_ant is the previous productor's last punch. Example:
                ' A's rows end with E at 22:00 and B's rows start; A's 22:00 entry is then paired
                ' with A's first punch of the following day.
                If Borrar_ Then
                    If TipoMovAnt_ = "E" Then
                        EmparejarConDiaPosterior(dr_ant)
                    End If
                End If

                Select Case TipoMov_
                    Case "E"
                        ' Two entries in a row: the earlier one has no exit and is written KO with
                        ' no end time. An entry that opens a productor's block is not written
                        ' here; it waits for the next row.
                        If Not Borrar_ AndAlso TipoMovAnt_ = "E" Then
                            GrabarMarcaje(Productor_, Fecha_, FechaHoraAnt_, Nothing, TerminalAnt_, 0, EnumEstados.KO, "Entrada sin la correspondiente salida")
                        End If
                        ' The last row of the table has no successor in the loop, so an entry
                        ' there is paired with the next day directly.
                        If i_ = dt.Rows.Count - 1 Then
                            EmparejarConDiaPosterior(dr_)
                        End If

                    Case "S"
                        ' An exit that is a productor's first punch of the day can only close an
                        ' entry from the day before.
                        If Borrar_ Then
                            EmparejarConDiaAnterior(dr_)
                        Else
                            If TipoMovAnt_ = "E" Then
                                GrabarMarcaje(Productor_, Fecha_, FechaHoraAnt_, FechaHora_, TerminalAnt_, Terminal_, EnumEstados.OK)
                            Else
                                GrabarMarcaje(Productor_, Fecha_, Nothing, FechaHora_, 0, Terminal_, EnumEstados.KO, "Salida sin la correspondiente Entrada")
                            End If
                        End If

                    ' Any TipoMov other than "E" or "S" first closes a pending entry as KO, then
                    ' is stored as KO on its own.
                    Case Else
                        If Not Borrar_ AndAlso TipoMovAnt_ = "E" Then
                            GrabarMarcaje(Productor_, Fecha_, FechaHoraAnt_, Nothing, TerminalAnt_, 0, EnumEstados.KO, "Entrada sin la correspondiente salida")
                        End If
                        GrabarMarcaje(Productor_, Fecha_, FechaHora_, Nothing, Terminal_, 0, EnumEstados.KO, "Tipo Movimiento no contemplado: " & TipoMov_)
                End Select

            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Takes the productor's latest punch of the previous day from RH_MarcajesADV. If it is an
    ''' entry, it and this exit form an OK interval recorded under this row's Fecha; otherwise the
    ''' exit is stored KO. Example: E at 21:00 on the 4th and S at 05:00 on the 5th give an interval
    ''' under the 5th, which GrabarMarcaje clips to 00:00–05:00 (300 minutes).
    ''' </summary>
    Private Sub EmparejarConDiaAnterior(row_ As DataRow)
        Dim Empresa_ As String = DbWSSTR.GetValue_s(row_("Empresa"))
        Dim Productor_ As String = DbWSSTR.GetValue_s(row_("Productor"))
        Dim Fecha_ As Date = row_("Fecha")
        Dim FechaHora_ As Date = row_("FechaHora")
        ' The previous day comes from FechaHora, not from the Fecha column; VolcarMarcajes fills
        ' the two from separate source columns.
        Dim FechaAnt_ As Date = FechaHora_.Date.AddDays(-1)
        Dim Terminal_ As Integer = DbWSSTR.GetValue_int(row_("Terminal"))

        Dim sql_ As String = ""
        sql_ = sql_ & "" & _
        "SELECT TOP 1 *" & vbCrLf & _
        "FROM RH_MarcajesADV" & vbCrLf & _
        "WHERE Empresa = " & Empresa_ & vbCrLf & _
        "  AND Productor = " & Productor_.SQL_EntreComillas & vbCrLf & _
        "  AND Fecha = " & DbWSSTR.ToSql(FechaAnt_) & vbCrLf & _
        "ORDER BY FechaHora DESC"
        Dim dt = DbWSSTR.GetDataTable(sql_)
        If dt.Rows.Count = 0 Then
            GrabarMarcaje(Productor_, Fecha_, Nothing, FechaHora_, 0, Terminal_, EnumEstados.KO, "Salida sin la correspondiente entrada")
        Else
            Dim TipoMov_ As String = DbWSSTR.GetValue_s(dt.Rows(0)("TipoMov"))
            Dim FechaHoraAnt_ As Date = dt.Rows(0)("FechaHora")
            Dim TerminalAnt_ As Integer = DbWSSTR.GetValue_int(dt.Rows(0)("Terminal"))
            If TipoMov_ = "E" Then
                GrabarMarcaje(Productor_, Fecha_, FechaHoraAnt_, FechaHora_, TerminalAnt_, Terminal_, EnumEstados.OK)
            Else
                GrabarMarcaje(Productor_, Fecha_, Nothing, FechaHora_, 0, Terminal_, EnumEstados.KO, "Salida sin la correspondiente entrada")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors EmparejarConDiaAnterior with the earliest punch of the next day: only an "S" closes
    ''' the entry, and any other punch, or none, leaves the entry KO with no end.
    ''' </summary>
    Private Sub EmparejarConDiaPosterior(row_ As DataRow)
        Dim Empresa_ As String = DbWSSTR.GetValue_s(row_("Empresa"))
        Dim Productor_ As String = DbWSSTR.GetValue_s(row_("Productor"))
        Dim Fecha_ As Date = row_("Fecha")
        Dim FechaHora_ As Date = row_("FechaHora")
        Dim FechaSig_ As Date = FechaHora_.Date.AddDays(1)
        Dim Terminal_ As Integer = DbWSSTR.GetValue_int(row_("Terminal"))

        Dim sql_ As String = ""
        sql_ = sql_ & "" & _
        "SELECT TOP 1 *" & vbCrLf & _
        "FROM RH_MarcajesADV" & vbCrLf & _
        "WHERE Empresa = " & Empresa_ & vbCrLf & _
        "  AND Productor = " & Productor_.SQL_EntreComillas & vbCrLf & _
        "  AND Fecha = " & DbWSSTR.ToSql(FechaSig_) & vbCrLf & _
        "ORDER BY FechaHora"
        Dim dt = DbWSSTR.GetDataTable(sql_)
        If dt.Rows.Count = 0 Then
            GrabarMarcaje(Productor_, Fecha_, FechaHora_, Nothing, Terminal_, 0, EnumEstados.KO, "Entrada sin la correspondiente salida")
        Else
            Dim TipoMov_ As String = DbWSSTR.GetValue_s(dt.Rows(0)("TipoMov"))
            Dim FechaHoraSig_ As Date = dt.Rows(0)("FechaHora")
            Dim TerminalSig_ As Integer = DbWSSTR.GetValue_int(dt.Rows(0)("Terminal"))
            If TipoMov_ = "S" Then
                GrabarMarcaje(Productor_, Fecha_, FechaHora_, FechaHoraSig_, Terminal_, TerminalSig_, EnumEstados.OK)
            Else
                GrabarMarcaje(Productor_, Fecha_, FechaHora_, Nothing, Terminal_, 0, EnumEstados.KO, "Entrada sin la correspondiente salida")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes one interval to RH_Marcajes. For OK intervals it clips to Fecha_: a start before
    ''' Fecha_ moves to 00:00 of Fecha_, and an end on another day moves to 23:59:59 of Fecha_. An
    ''' overnight shift is therefore stored as two rows, one from each day's run. KO rows keep 0
    ''' minutes and 0 hours.
    ''' </summary>
    Private Sub GrabarMarcaje(Empleado_ As String, Fecha_ As Date, FechaIni_ As Date, FechaFin_ As Date, TerminalIni_ As Integer, TerminalFin_ As Integer, Estado_ As EnumEstados, Optional Observacion_ As String = "")
        Dim sEstado_ As String
        If Estado_ = EnumEstados.OK Then
            sEstado_ = "OK"
        Else
            sEstado_ = "KO"
        End If

        ' FechaJornada defaults to Fecha_ and moves to the next day only in the clipped-end case
        ' below.
        Dim FechaIntervalo_ As Date = Fecha_
        If Estado_ = EnumEstados.OK Then
            If FechaIni_.Date < Fecha_ Then FechaIni_ = Fecha_
            ' Example: E 22:00, S 06:00 next day, Fecha_ on the entry day; the end becomes
            ' 23:59:59, the difference is just under 120 minutes, below 180, so FechaJornada
            ' becomes the next day. A 20:00 start gives about 240 minutes and keeps Fecha_.
            If FechaFin_.Date <> Fecha_ Then
                FechaFin_ = FechaFin_.Date.AddSeconds(-1)

                '------------------------------------------------------------------------------
                ' Volvemos a discriminar el día de la hora porque la diferencia de horas
                ' tiene que ser < 3 horas
                '------------------------------------------------------------------------------
                Dim DifMinutos_ As Long = DateDiff(DateInterval.Minute, FechaIni_, FechaFin_)
                If DifMinutos_ < 180 Then FechaIntervalo_ = Fecha_.AddDays(1)
            End If
        End If

        Dim Minutos_ As Integer = 0
        Dim Horas_ As Decimal = 0
        If Estado_ = EnumEstados.OK Then
            ' Example: 119 minutes gives Horas_ = Math.Round(119 / 60, 2) = 1.98.
            Minutos_ = DbWSSTR.GetValue_int(DateDiff(DateInterval.Minute, FechaIni_, FechaFin_))
            Horas_ = DbWSSTR.GetValue_decimal(Math.Round(Minutos_ / 60, 2))
        End If

        Dim Campos_() As String = {"Empleado", "FechaIni", "FechaFin", "TerminalIni",
                                   "TerminalFin", "Fecha", "Estado", "HorasIntervalo", "MinutosIntervalo",
                                   "FechaJornada", "Observacion"}
        Dim Valores_() As Object = {Empleado_, FechaIni_, FechaFin_, TerminalIni_,
                                    TerminalFin_, Fecha_, sEstado_, Horas_, Minutos_,
                                    FechaIntervalo_, Observacion_}
        ' Rows are matched on employee, start and end, so rerunning a day updates the same
        ' interval instead of adding one; if several already match, all of them are updated
        ' together.
        Dim Where_ As String = "Empleado = " & Empleado_.SQL_EntreComillas & " AND FechaIni = " & DbWSSTR.ToSql(FechaIni_) & " AND FechaFin = " & DbWSSTR.ToSql(FechaFin_)
        Dim NumRows_ As Integer = Marcajes.NumeroRegistros(Where_)
        Select Case NumRows_
            Case 0
                Marcajes.Nuevo(Campos_, Valores_)
            Case 1
                Dim row_ As VALRITO.Data.IRow = Marcajes.GetRow_C(Where_)
                Marcajes.Actualizar(row_, Campos_, Valores_)
            Case Else
                Marcajes.Table.UpdateRows(Where_, Campos_, Valores_)
        End Select
    End Sub

    ''' <summary>
    ''' Copies the day's OK intervals from RH_Marcajes into RH_Fichajes, marked Externo = 1. The
    ''' filter uses Fecha only, and a row is left out when its first non-null terminal (TerminalIni,
    ''' else TerminalFin) is 90.
    ''' </summary>
    Private Sub EnviarMarcajesApp(Empresa_ As Integer, Fecha_ As Date)
        Dim sql_ As String = ""
        sql_ = sql_ & "" & _
            "SELECT * FROM RH_Marcajes" & vbCrLf & _
            "WHERE Fecha = " & DbWSSTR.ToSql(Fecha_) & vbCrLf & _
            "  AND Estado = 'OK'" & vbCrLf & _
            "  AND COALESCE(TerminalIni,TerminalFin) NOT IN (90)" & vbCrLf & _
            "ORDER BY Empleado, FechaIni" & vbCrLf
        Dim dt As DataTable = DbWSSTR.GetDataTable(sql_)
        ' Rows are ordered by Empleado, so the delete below runs once per employee, before that
        ' employee's first insert.
        Dim Empleado_Antes As String = ""
        For Each dr As DataRow In dt.Rows
            Try
                Dim Empleado_ As String = DbWSSTR.GetValue_s(dr("Empleado"))

                If Empleado_Antes <> Empleado_ Then
                    Empleado_Antes = Empleado_
                    '------------------------------------------------------------------------------
                    ' Borrar los que hubiera por si acaso
                    '------------------------------------------------------------------------------
                    Dim del As String = ""
                    ' Deletes only Externo = 1 rows whose FechaIni lies in [Fecha_, Fecha_ + 1
                    ' day) and leaves other rows alone; an employee with no OK interval in this
                    ' run has nothing deleted.
                    del = del & "DELETE FROM RH_Fichajes" & vbCrLf
                    del = del & "WHERE Empleado = " & Empleado_.SQL_EntreComillas & vbCrLf
                    del = del & "  AND FechaIni >= " & DbWSSTR.ToSql(Fecha_) & " AND FechaIni < " & DbWSSTR.ToSql(Fecha_.AddDays(1)) & vbCrLf
                    del = del & "  AND Externo = 1" & vbCrLf
                    DbWSSTR.Execute(del)
                End If

                Dim FechaIni_ As Date = dr("FechaIni")
                Dim FechaFin_ As Date = dr("FechaFin")
                Dim Observacion_ As String = "Registro volcado desde MELVAVEL"
                Dim Externo_ As Integer = 1
                Dim sql_i As String = ""
                ' Each interval is a separate INSERT inside the row's Try, so a failure skips only
                ' that interval.
                sql_i = sql_i & "" & _
                    "INSERT INTO RH_Fichajes " & vbCrLf & _
                    "(Empleado, FechaIni, FechaFin, Observacion, Externo) VALUES " & vbCrLf & _
                    "(" & Empleado_.SQL_EntreComillas & "," & vbCrLf & _
                    " " & DbWSSTR.ToSql(FechaIni_, True) & "," & DbWSSTR.ToSql(FechaFin_, True) & "," & vbCrLf & _
                    " " & Observacion_.SQL_EntreComillas & "," & Externo_ & ") " & vbCrLf
                DbWSSTR.Execute(sql_i)

            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' New days are added only for EmpresaADV 6, but the later passes use whichever EmpresaADV each
    ''' open row holds.
    ''' </summary>
    Public Sub ProcesarMarcajesAdvanced()
        Dim sql_ As String = ""
        sql_ = "Select MAX(Fecha) As Fecha FROM RH_MarcajesProcesamiento WHERE EmpresaADV={EmpresaADV}"
        ' Example: if the latest stored Fecha is the 10th and today is the 13th, rows for the
        ' 11th, 12th and 13th are added; if it is already today, none are. With no rows at all,
        ' only today's row is created.
        sql_ = sql_.Replace("{EmpresaADV}", 6)

        Dim dtMaxFecha = DbWSSTR.GetDataTable(sql_)
        Dim UltimaFechaProcesada As Date
        ' MAX over no rows still returns one row, holding NULL, so Rows(0) exists and this DBNull
        ' check is what detects an empty table.
        If IsDBNull(dtMaxFecha.Rows(0)("Fecha")) Then
            UltimaFechaProcesada = Nothing
        Else
            UltimaFechaProcesada = dtMaxFecha.Rows(0)("Fecha")
        End If
        If UltimaFechaProcesada = Nothing Then
            Dim dr = MarcajesProcesamiento.Nuevo({"EmpresaADV", "Fecha"}, {6, Now.Date})
        Else
            Dim FechaIni_ As Date = UltimaFechaProcesada.AddDays(1)
            Do Until FechaIni_ > Now.Date
                Dim dr = MarcajesProcesamiento.Nuevo({"EmpresaADV", "Fecha"}, {6, FechaIni_})
                FechaIni_ = FechaIni_.AddDays(1)
            Loop
        End If

        Dim where_ As String = "Estado Is NULL Or Estado <> 'C'"
        ' Open days (Estado NULL or not 'C') are read once, ordered by company and date, and this
        ' same table drives all three passes below.
        Dim medicionesProcesamiento_ As DataTable = MarcajesProcesamiento.DataTable("*", where_, "EmpresaADV,Fecha")
        'Volcar los marcajes a RH_MarcajesADV
        For Each dr_ As DataRow In medicionesProcesamiento_.Rows
            ' Every open day is imported before any pairing, so the Emparejar methods find a
            ' neighbouring day's punches in RH_MarcajesADV whenever that day is also open.
            Dim Empresa_ As Integer = DbWSSTR.GetValue_int(dr_("EmpresaADV"))
            Dim Fecha_ As Date = dr_("Fecha")
            VolcarMarcajes(Empresa_, Fecha_)
        Next
        '---------------------------------------------------
        'Realizar los intervalos a partir de mañana de los procesnadas que ya se han importado.
        For Each dr_ As DataRow In medicionesProcesamiento_.Rows
            ' Open days are rebuilt on every run, so a day's intervals are recomputed each time
            ' until the day is closed.
            Dim Id_ As Integer = DbWSSTR.GetValue_int(dr_("IdProcesado"))
            Dim Empresa_ As Integer = DbWSSTR.GetValue_int(dr_("EmpresaADV"))
            Dim Fecha_ As Date = dr_("Fecha")

            '------------------------------------------------------------------------------
            ' Generamos los intervalos de los marcajes importados de ese día 
            ' (si lo hay). Siempre se generan los intervalos desde la fecha del día (Fecha)
            ' al día anterior
            '------------------------------------------------------------------------------

            ProcesarMarcajes(Empresa_, Fecha_)

            '-------------------------------------------------------
            MarcajesProcesamiento.Actualizar(Id_, {"FechaProcesado"}, {"GETDATE()"})
        Next

        '---------------------------------------------------
        'Enviar a producción los intervalos de marcajes no pendientes
        For Each dr_ As DataRow In medicionesProcesamiento_.Rows
            Dim Id_ As Integer = DbWSSTR.GetValue_int(dr_("IdProcesado"))
            Dim Empresa_ As Integer = DbWSSTR.GetValue_int(dr_("EmpresaADV"))
            Dim Fecha_ As Date = dr_("Fecha")

            ' Sending runs only after all open days are rebuilt, so each day's RH_Fichajes rows
            ' reflect the latest intervals.
            EnviarMarcajesApp(Empresa_, Fecha_)
            MarcajesProcesamiento.Actualizar(Id_, {"FechaProcesado"}, {"GETDATE()"})
        Next

        '---------------------------------------------------
        'Marcar como cerrado los marcajes de más de 3 días
        where_ = ""
        ' In SQL Server GETDATE() - 3 subtracts three days, and any row, whatever its EmpresaADV,
        ' with Fecha before that moment is set to 'C'. Example: a run on the 13th at 08:00 closes
        ' rows dated up to the 10th.
        where_ = where_ & "Fecha < GETDATE() - " & 3
        where_ = where_ & " AND (Estado IS NULL OR Estado <> 'C')"
        Dim marcajes_ = MarcajesProcesamiento.DataTable("*", where_)
        For Each dr_ As DataRow In marcajes_.Rows
            Dim Id_ As Integer = DbWSSTR.GetValue_int(dr_("IdProcesado"))
            MarcajesProcesamiento.Actualizar(Id_, {"Estado"}, {"C"})
        Next
    End Sub



#End Region


End Class
