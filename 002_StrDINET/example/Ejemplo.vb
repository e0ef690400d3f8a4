' Example: StrDINET's punch-clock processing, run once against the servers that Ejemplo.exe.config names (the SQL
' Server stand-in on this machine). Each argument is a T-SQL script run first (schema, punches); then the intervals,
' the records sent and the days registered are listed.
Module Ejemplo

    Sub Main(Scripts As String())
        Dim a As New StrDINET.__AdvSoft()
        Dim db = a.ConexionWSSTR.Db_Principal
        For Each f In Scripts
            db.Execute(IO.File.ReadAllText(f))
        Next
        a.ProcesarMarcajesAdvanced()
        For Each Consulta In {"SELECT Empleado, FechaIni, FechaFin, Estado, MinutosIntervalo, FechaJornada, Observacion FROM RH_Marcajes ORDER BY Empleado, FechaIni",
                         "SELECT Empleado, FechaIni, FechaFin, Externo FROM RH_Fichajes ORDER BY Empleado, FechaIni",
                         "SELECT EmpresaADV, Fecha, FechaProcesado, Estado FROM RH_MarcajesProcesamiento ORDER BY Fecha"}
            Console.WriteLine(Consulta)
            For Each r As DataRow In db.GetDataTable(Consulta).Rows
                Console.WriteLine("  " & String.Join(" | ", r.ItemArray))
            Next
        Next
    End Sub

End Module
