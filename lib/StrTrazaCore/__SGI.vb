Imports VALRITO.Data
Imports VALRITO.Types

Partial Public Class __Core

    ' The slaughterhouse's lot system on its own database: the carcasses of a slaughter lot, the farms, and the cutting
    ' lots STR declares to it. Its server is the setup's SGI_Server (SGI_Database, SGI_User, SGI_Password; by default the
    ' factory database's server and user, database SGI).
    Partial Public Class __SGI

        Private _db As SW.__DB

        ''' <summary>The SGI database (an Oracle one: its SQL as Oracle's).</summary>
        Public ReadOnly Property db As SW.__DB
            Get
                If _db Is Nothing Then
                    _db = New SW.__DB(_core.ConectorAjuste("SGI"), SL.__DB.TiposConexion.Oracle)
                End If
                Return _db
            End Get
        End Property

        ''' <summary>
        ''' Declares to SGI the cutting lot LoteDespiece made from the slaughter lot LoteSacrificio on FechaSacrificio, with its
        ''' origin; YaDeclarado tells whether it had been declared before (its data are then replaced).
        ''' </summary>
        Public Function DeclararLoteStr(LoteDespiece As String, LoteSacrificio As String, FechaSacrificio As Date, FechaInicio As String, PaisOrigen As String,
                                        PaisCrianza As String, PaisSacrificio As String, PaisDespiece As String, NrsSacrificio As String, NrsDespiece As String,
                                        Observaciones As String, ByRef YaDeclarado As Boolean) As Boolean
            If LoteDespiece = "" Then Return False
            Dim sgi = db.Db
            YaDeclarado = sgi.GetQueryValueWithParameters("SELECT COUNT(*) FROM LOTES_DESPIECE WHERE LD_LOTE=@p0 AND LD_LOTE_SACRIFICIO=@p1", LoteDespiece, If(LoteSacrificio, "")) > 0
            If YaDeclarado Then sgi.ExecuteWithParameters("DELETE FROM LOTES_DESPIECE WHERE LD_LOTE=@p0 AND LD_LOTE_SACRIFICIO=@p1", LoteDespiece, If(LoteSacrificio, ""))
            Return sgi.ExecuteWithParameters("INSERT INTO LOTES_DESPIECE (LD_LOTE, LD_LOTE_SACRIFICIO, LD_FECHA, LD_FECHA_SACRIFICIO, LD_PAIS_ORIGEN, LD_PAIS_CRIANZA," &
                                             " LD_PAIS_SACRIFICIO, LD_PAIS_DESPIECE, LD_NRS_SACRIFICIO, LD_NRS_DESPIECE, LD_OBSERVACIONES, LD_DATE)" &
                                             " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
                                             LoteDespiece, If(LoteSacrificio, ""), FechaSacrificio, FechaInicio, PaisOrigen, PaisCrianza, PaisSacrificio, PaisDespiece,
                                             NrsSacrificio, NrsDespiece, Observaciones, Date.Now) > 0
        End Function

        ''' <summary>
        ''' Whether SGI knows the slaughter lot; Apto gets "S" when all its carcasses are fit for consumption (state OK or
        ''' accepted again), else "N".
        ''' </summary>
        Public Function DimeDatosLote(ByRef Lote As String, s1 As String, x1 As Object, s2 As String, ByRef Apto As String, s3 As String, s4 As String, s5 As String,
                                      s6 As String, s7 As String, x2 As Object) As Boolean
            Dim dt = db.Db.GetDataTableWithParameters("SELECT LIQ_CRT_CROTAL_STATE FROM LIQ_CROTALES WHERE LIQ_CRT_LOTE=@p0", Lote)
            If dt.Rows.Count = 0 Then Return False
            Apto = If(dt.Rows.Cast(Of DataRow)().All(Function(r) {1, 4}.Contains(DataRow_.GetValue_int(r(0)))), "S", "N")
            Return True
        End Function

        ''' <summary>Brings the farm Codigo from SGI into STR (MV_Explotaciones); FichaDAC gets its sheet. False when SGI has no such farm.</summary>
        Public Function ImportarExplotaciones(Codigo As String, b As Boolean, ByRef FichaDAC As String) As Boolean
            Dim dr = db.Db.GetDataTableWithParameters("SELECT EXP_NOMBRE, EXP_FICHA_DAC FROM EXPLOTACIONES WHERE EXP_CODIGO=@p0", Codigo).Rows.Cast(Of DataRow)().FirstOrDefault()
            If dr Is Nothing Then Return False
            FichaDAC = DataRow_.GetValue_s(dr(1))
            _core.Db.ExecuteWithParameters("DELETE FROM MV_Explotaciones WHERE Explotacion=@p0", Codigo)
            Return _core.Db.ExecuteWithParameters("INSERT INTO MV_Explotaciones (Explotacion, Nombre, FichaDAC) VALUES (@p0, @p1, @p2)", Codigo, dr(0), FichaDAC) > 0
        End Function

    End Class

End Class
