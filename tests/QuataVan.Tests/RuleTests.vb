Imports StrTrazaCore
Imports Estados = StrTrazaCore.__Core.__Empresa.__Produccion.EstadosOrdenesTrabajo

''' <summary>The rules of the production core the jobs rest on, on the seeded factory database.</summary>
Public Class RuleTests

    ''' <summary>
    ''' QV is the Ui module's property, so the first test to touch this field starts the program's
    ''' main window and uses the core that window works with, on the database Ui made from the seed
    ''' scripts.
    ''' </summary>
    Private ReadOnly _core As __Core = QV.Core

    <Fact>
    Public Sub ParametroSinValorSeAnadeVacioYElGuardadoSeLee()
        ' Asking for an unknown parameter returns an empty string and also inserts a row for it,
        ' as the count below checks.
        Assert.Equal("", _core.ParametroConfiguracion("PruebaNueva"))
        Assert.Equal(1, _core.Db.GetQueryValue_int("SELECT COUNT(*) FROM ParametrosConfiguracion WHERE Parametro='PruebaNueva'"))
        ' With False as the second argument, the unknown parameter still reads as empty, but no
        ' row is added.
        Assert.Equal("", _core.ParametroConfiguracion("PruebaSinCrear", False))
        Assert.Equal(0, _core.Db.GetQueryValue_int("SELECT COUNT(*) FROM ParametrosConfiguracion WHERE Parametro='PruebaSinCrear'"))
        Assert.Equal("021", _core.ParametroConfiguracion("RecetaEnfardado"))
        Assert.True(_core.ParametroConfiguracion_bool("PaletizadoAutomatico"))
        ' Each read after an UPDATE sees the new value, so these assertions depend on the value
        ' being read from the table on every call; "0" must read as False and "Si" as True.
        _core.Db.ExecuteWithParameters("UPDATE ParametrosConfiguracion SET Valor=@p0 WHERE Parametro='PaletizadoAutomatico'", "0")
        Assert.False(_core.ParametroConfiguracion_bool("PaletizadoAutomatico"))
        _core.Db.ExecuteWithParameters("UPDATE ParametrosConfiguracion SET Valor=@p0 WHERE Parametro='PaletizadoAutomatico'", "Si")
        Assert.True(_core.ParametroConfiguracion_bool("PaletizadoAutomatico"))
    End Sub

    <Fact>
    Public Sub RegistroDeAuditoria()
        Assert.True(_core.InsertNewAuditLog("ELEM_RECEPCION", "0000000000001", "Actualizar", 90, "Peso corregido"))
        Dim dr = _core.Db.GetDataRow("SELECT Usuario, Puesto, Accion, Nivel, Texto FROM AuditLog WHERE Clave='0000000000001'")
        ' Usuario must be the current Windows user and Puesto must be PUESTO1, the WorkStation
        ' written to StrTraza.yml; every value is compared as text, so Nivel 90 appears as "90".
        Assert.Equal({Environment.UserName, "PUESTO1", "Actualizar", "90", "Peso corregido"}, dr.ItemArray.Select(Function(v) v.ToString()).ToArray())
    End Sub

    ''' <summary>
    ''' Each row gives a from state, a to state and whether the change is allowed; the last row
    ''' shows that staying in the same state (Activa to Activa) is refused.
    ''' </summary>
    <Theory>
    <InlineData(Estados.Provisional, Estados.Definitiva, True)>
    <InlineData(Estados.Definitiva, Estados.Provisional, True)>
    <InlineData(Estados.Secuenciada, Estados.Activa, True)>
    <InlineData(Estados.Activa, Estados.Finalizada, True)>
    <InlineData(Estados.Activa, Estados.Provisional, False)>
    <InlineData(Estados.Provisional, Estados.Finalizada, False)>
    <InlineData(Estados.Finalizada, Estados.Activa, False)>
    <InlineData(Estados.Activa, Estados.Activa, False)>
    Public Sub CambiosDeEstadoDeUnaOrdenDeTrabajo(De As Estados, A As Estados, Permitido As Boolean)
        Assert.Equal(Permitido, _core.Empresa.Produccion.ComprobarCambioEstadoOrdenTrabajo(De, A))
    End Sub

    <Fact>
    Public Sub UnaOrdenDeTrabajoCambiaDeEstadoSoloSiSePuede()
        Dim ot = QV.OrdenesTrabajo
        ' xUnit's Assert.Throws needs the exact type, so this expects a plain Exception rather
        ' than a subclass when OT-0000001 is moved to Provisional.
        Assert.Throws(Of Exception)(Function() ot.CambiarEstado("OT-0000001", Estados.Provisional))
        Assert.True(ot.CambiarEstado("OT-0000002", Estados.Activa, False, True))
        Assert.Equal(Estados.Activa, ot.DimeEstadoOrdenTrabajo("OT-0000002"))
        ' Activating the order must also fill its FechaActivacion field.
        Assert.NotNull(ot.ValorCampo("OT-0000002", "FechaActivacion"))
        Assert.True(ot.CambiarEstado("OT-0000002", Estados.Secuenciada))
    End Sub

End Class
