Imports StrMaestroDX
Imports VALRITO.Data
Imports VALRITO.Types

Partial Public Class __Core

    ''' <summary>Production: orders, work orders, lots, lines and machines, and the rules of their states.</summary>
    Partial Public Class __Empresa

        Partial Public Class __Produccion

            ''' <summary>The states of a work order (stored by name in P_OrdenTrabajo.Estado).</summary>
            Public Enum EstadosOrdenesTrabajo
                Provisional
                Secuenciada
                Definitiva
                Activa
                Iniciada
                Fabricacion
                Pausada
                Reposo
                Finalizada
                Activo
                Pendiente
                PorArrancar
            End Enum

            Private ReadOnly _core As __Core
            Private ReadOnly _m As New Dictionary(Of String, Object)

            Public Sub New(Core As __Core)
                _core = Core
            End Sub

            Private Function Uno(Of T)(Nombre As String, Crear As Func(Of T)) As T
                Dim o As Object = Nothing
                If Not _m.TryGetValue(Nombre, o) Then o = Crear() : _m(Nombre) = o
                Return CType(o, T)
            End Function

            ''' <summary>The state of the name stored in the database (any case); an empty or unknown name is Provisional.</summary>
            Public Function DimeEstadoOrdenTrabajoPorNombre(Nombre As String) As EstadosOrdenesTrabajo
                Dim e As EstadosOrdenesTrabajo
                If [Enum].TryParse(If(Nombre, "").Trim(), True, e) Then Return e
                Return EstadosOrdenesTrabajo.Provisional
            End Function

            ''' <summary>
            ''' Whether a work order may go from state De to state A: a finished order stays finished, the same state is
            ''' no change, an order goes back to Provisional only before it has started (from Definitiva or Secuenciada),
            ''' and a provisional one is not finished without passing through another state.
            ''' </summary>
            Public Function ComprobarCambioEstadoOrdenTrabajo(De As EstadosOrdenesTrabajo, A As EstadosOrdenesTrabajo) As Boolean
                If De = A OrElse De = EstadosOrdenesTrabajo.Finalizada Then Return False
                If A = EstadosOrdenesTrabajo.Provisional Then Return De = EstadosOrdenesTrabajo.Definitiva OrElse De = EstadosOrdenesTrabajo.Secuenciada
                If A = EstadosOrdenesTrabajo.Finalizada Then Return De <> EstadosOrdenesTrabajo.Provisional
                Return True
            End Function

            Public ReadOnly Property OP As __OrdenesProd
                Get
                    Return Uno("OP", Function() New __OrdenesProd(_core))
                End Get
            End Property

            Public ReadOnly Property Lotes As __Lotes
                Get
                    Return Uno("Lotes", Function() New __Lotes(_core))
                End Get
            End Property

            Public ReadOnly Property PaletsAut As __PaletsAut
                Get
                    Return Uno("PaletsAut", Function() New __PaletsAut(_core))
                End Get
            End Property

            ''' <summary>The elements of the table that holds the element Id (the auxiliary one, ELEM_AUX, when it is there).</summary>
            Public Function Elem(Id As String) As __ProduccionElementos
                Dim aux = Uno("ElemAux", Function() New __ProduccionElementos(_core, "ELEM_AUX"))
                If aux.Existe(Id) Then Return aux
                Return _core.Empresa.ProduccionElementos
            End Function

            Public ReadOnly Property Procesos As __Procesos
                Get
                    Return Uno("Procesos", Function() New __Procesos(_core))
                End Get
            End Property

            Public ReadOnly Property Maquinas As __Maquinas
                Get
                    Return Uno("Maquinas", Function() New __Maquinas(_core))
                End Get
            End Property

            Public ReadOnly Property TiposCaja As __TiposCaja
                Get
                    Return Uno("TiposCaja", Function() New __TiposCaja(_core))
                End Get
            End Property

            Public ReadOnly Property TiposAnimal As __MaestroCore
                Get
                    Return Uno("TiposAnimal", Function() New __MaestroCore(_core, "P_TiposAnimal", "TAN", "TipoAnimal", "Nombre", "Tipos de animal"))
                End Get
            End Property

            Public ReadOnly Property Tubos As __Tubos
                Get
                    Return Uno("Tubos", Function() New __Tubos(_core))
                End Get
            End Property

            Public ReadOnly Property Restricciones As __Restricciones
                Get
                    Return Uno("Restricciones", Function() New __Restricciones(_core))
                End Get
            End Property

            Public ReadOnly Property Ean128 As __Ean128
                Get
                    Return Uno("Ean128", Function() New __Ean128(_core))
                End Get
            End Property

            Public ReadOnly Property EncajadoIdCaja As __EncajadoIdCaja
                Get
                    Return Uno("EncajadoIdCaja", Function() New __EncajadoIdCaja(_core))
                End Get
            End Property

            Public ReadOnly Property InventarioCajas As __InventarioCajas
                Get
                    Return Uno("InventarioCajas", Function() New __InventarioCajas(_core))
                End Get
            End Property

            Public ReadOnly Property PuntosDecision As __PuntosDecision
                Get
                    Return Uno("PuntosDecision", Function() New __PuntosDecision(_core))
                End Get
            End Property

            ''' <summary>The kinds of traceability register.</summary>
            Public Class __TiposRegistros
                Public Enum tiposRegistro
                    Logistica_Producto
                    ProductoTerminado
                    Expedicion
                    Caja
                End Enum
            End Class

            ''' <summary>The production orders (P_OrdenProd), their product lines (Pt), work orders (Ot) and order types.</summary>
            Public Class __OrdenesProd
                Inherits __MaestroCore

                Public Sub New(Core As __Core)
                    MyBase.New(Core, "P_OrdenProd", "OP", "OrdenProd", "Nombre", "Órdenes de producción")
                    CamposFecha = "Fecha"
                    Pt = New __OrdenProdPt(Core)
                    Ot = New __OrdenesTrabajo(Core)
                    TiposOrden = New __MaestroCore(Core, "P_TiposOrdenes", "PTO", "TipoOrden", "Nombre", "Tipos de órdenes")
                End Sub

                Public ReadOnly Property Pt As __OrdenProdPt
                Public ReadOnly Property Ot As __OrdenesTrabajo
                Public ReadOnly Property TiposOrden As __MaestroCore

                ''' <summary>The work orders (P_OrdenTrabajo).</summary>
                Public Class __OrdenesTrabajo
                    Inherits __MaestroCore

                    Public Sub New(Core As __Core)
                        MyBase.New(Core, "P_OrdenTrabajo", "OT", "OrdenTrabajo", "Nombre", "Órdenes de trabajo")
                        CamposFecha = "Fecha"
                    End Sub

                    ''' <summary>The names of the states a work order is listed by.</summary>
                    Public Shared Function Estados() As String()
                        Return {"Provisional", "Secuenciada", "Activa", "Finalizada"}
                    End Function

                    ''' <summary>
                    ''' Moves the work order to another state when the rules allow it (Preguntar: asks first); RegistrarFecha stamps
                    ''' FechaFin when it is finished, FechaActivacion when it starts. False when refused or cancelled.
                    ''' </summary>
                    Public Function CambiarEstado(OrdenTrabajo As String, Estado As EstadosOrdenesTrabajo, Optional Preguntar As Boolean = False, Optional RegistrarFecha As Boolean = False) As Boolean
                        Dim actual = _core.Empresa.Produccion.DimeEstadoOrdenTrabajoPorNombre(ValorCampo_s(OrdenTrabajo, "Estado"))
                        If Not _core.Empresa.Produccion.ComprobarCambioEstadoOrdenTrabajo(actual, Estado) Then Return False
                        If Preguntar AndAlso MessageBox.Show("¿Pasar " & OrdenTrabajo & " a " & Estado.ToString() & "?", Titulo, MessageBoxButtons.YesNo) <> DialogResult.Yes Then Return False
                        If Not RegistrarFecha Then Return Actualizar(OrdenTrabajo, {"Estado"}, {Estado.ToString()})
                        Return Actualizar(OrdenTrabajo, {"Estado", If(Estado = EstadosOrdenesTrabajo.Finalizada, "FechaFin", "FechaActivacion")}, {Estado.ToString(), Date.Now})
                    End Function
                End Class
            End Class

        End Class

    End Class

End Class
