Imports VALRITO.Data
Imports VALRITO.Types

' The conveyor's decision points: the box towers in the inventory (P_InventarioCajas), the point each has reached, the
' PLC's destination for a box at a point (P_PuntosDecision, P_PuntosDecisionLin), and the automatic warehouse's exit.
Partial Public Class __Core
    Partial Public Class __Empresa

        Partial Public Class __Produccion

            ''' <summary>The boxes in use: each with its tower, the element it holds and where it is going.</summary>
            Public Class __InventarioCajas
                Private ReadOnly _core As __Core
                Public Sub New(Core As __Core)
                    _core = Core
                End Sub

                ''' <summary>The tower of the box (a box of no tower is its own); "" when the box is not in the inventory.</summary>
                Public Function DimeIdTorre(IdCaja As String) As String
                    Return DataRow_.GetValue_s(_core.Db.GetQueryValueWithParameters("SELECT COALESCE(NULLIF(IdTorre,''), IdCaja) FROM P_InventarioCajas WHERE IdCaja=@p0 AND FechaAnulacion IS NULL", IdCaja))
                End Function

                ''' <summary>Records that the tower's boxes have reached the point (now); False when the tower has none.</summary>
                Public Function RegistrarPuntoDecision(IdTorre As String, Punto As String) As Boolean
                    Return _core.Db.ExecuteWithParameters("UPDATE P_InventarioCajas SET UltimoPuntoDecision=@p1, FechaPuntoDecision=@p2 WHERE (IdTorre=@p0 OR IdCaja=@p0) AND FechaAnulacion IS NULL",
                                                          IdTorre, Punto, Date.Now) > 0
                End Function

                ''' <summary>The element the tower holds (its kind of record and article) and the tower's final destination; False when it holds none.</summary>
                Public Function DimeDatos(IdTorre As String, ByRef TipoElemento As String, ByRef IdElemento As String, ByRef Producto As String, ByRef Destino As String) As Boolean
                    Dim r = _core.Db.GetDataTableWithParameters("SELECT I.IdElemento, I.DestinoFinal, E.TipoRegistro, E.COD_ARTICULO FROM P_InventarioCajas I JOIN ELEM_RECEPCION E ON E.ID=I.IdElemento" &
                                                                " WHERE (I.IdTorre=@p0 OR I.IdCaja=@p0) AND I.FechaAnulacion IS NULL ORDER BY I.PosTorre", IdTorre).Rows.Cast(Of DataRow)().FirstOrDefault()
                    If r Is Nothing Then Return False
                    IdElemento = DataRow_.GetValue_s(r(0))
                    Destino = DataRow_.GetValue_s(r(1))
                    TipoElemento = DataRow_.GetValue_s(r(2))
                    Producto = DataRow_.GetValue_s(r(3))
                    Return True
                End Function
            End Class

            ''' <summary>Where the PLC sends a box at each decision point, by the box's final destination.</summary>
            Public Class __PuntosDecision
                Private ReadOnly _core As __Core
                Public Sub New(Core As __Core)
                    _core = Core
                End Sub

                ''' <summary>The PLC's destination at the point for boxes going to Destino; the point's default when it has none for it.</summary>
                Public Function DimeDestinoPlc(Punto As String, Destino As String) As Integer
                    Dim d = _core.Db.GetQueryValueWithParameters("SELECT DestinoPlc FROM P_PuntosDecisionLin WHERE CodPunto=@p0 AND DestinoFinal=@p1 AND FechaAnulacion IS NULL", Punto, If(Destino, ""))
                    Return If(d Is Nothing OrElse d Is DBNull.Value, DimeDestinoPlcDefecto(Punto), DataRow_.GetValue_int(d))
                End Function

                ''' <summary>The PLC's destination at the point for a box of no known destination (0 for an unknown point).</summary>
                Public Function DimeDestinoPlcDefecto(Punto As String) As Integer
                    Return DataRow_.GetValue_int(_core.Db.GetQueryValueWithParameters("SELECT DestinoPlcDefecto FROM P_PuntosDecision WHERE CodPunto=@p0", Punto))
                End Function
            End Class

        End Class

        Partial Public Class __SGA
            Partial Public Class __Str_SGA
                ''' <summary>
                ''' The containers of the automatic warehouse (Mecalux), told through its database: the setup's SGA_Server
                ''' (SGA_Database, SGA_User, SGA_Password; by default the factory database's server and user, database SGA).
                ''' </summary>
                Partial Public Class __Contenedores
                    Private _db As IDb

                    ''' <summary>Tells the warehouse that the container (box tower) leaves it: an exit in its table of exits.</summary>
                    Public Function ERP_SalidaContenedorAlmacen(IdTorre As String) As Boolean
                        If _db Is Nothing Then _db = _core.ConectorAjuste("SGA")
                        Return _db.ExecuteWithParameters("INSERT INTO SalidasContenedores (Contenedor, Fecha, Puesto) VALUES (@p0, @p1, @p2)", IdTorre, Date.Now, _core.WorkStationCode) > 0
                    End Function
                End Class
            End Class
        End Class

    End Class
End Class
