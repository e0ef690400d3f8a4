Imports StrMaestroDX
Imports VALRITO.Data
Imports VALRITO.Types

Partial Public Class __Core

    Partial Public Class __Empresa

        ''' <summary>The traceability elements (ELEM_RECEPCION): pallets, boxes and pieces, their lots, places and labels.</summary>
        Public Class __ProduccionElementos
            Inherits __MaestroCore

            Public Enum EnumDestinos
                Almacen
                Transformacion
                Expedicion
            End Enum

            Public Enum Estados
                Correcto
                Bloqueado
            End Enum

            Public Sub New(Core As __Core, Optional Tabla As String = "ELEM_RECEPCION")
                MyBase.New(Core, Tabla, "E", "ID", "COD_ARTICULO", "Elementos", False)
            End Sub

            ''' <summary>True: a deleted element is copied to ELEM_BORRADOS first.</summary>
            Public Property GuardarElementosBorrados As Boolean

            ''' <summary>The row of the element (also "cv" as a column and value, e.g. New __CV("ID", id)).</summary>
            Public Function GetRow(Cv As __CV) As IRow
                Return Table.GetRow(get_Registro_C(Cv.Campo & "=" & Db.ToSql(Cv.Valor)))
            End Function

            Public Overloads Function Existe(Id As String, s1 As String, s2 As String, s3 As String, Optional b1 As Boolean = False, Optional b2 As Boolean = False) As Boolean
                Return Existe(Id)
            End Function

            Public Function ActualizarPesoBruto(Id As String, PesoBruto As Decimal) As Boolean
                Return Actualizar(Id, {"PESO_BRUTO"}, {PesoBruto})
            End Function

            Public Function BorrarElemento(Id As String, Preguntar As Boolean, Motivo As String, Optional b1 As Boolean = False, Optional b2 As Boolean = False,
                                           Optional b3 As Boolean = False, Optional b4 As Boolean = False, Optional s As String = "") As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function CambiarUbicacion(Id As String, Ubicacion As String, Optional b As Boolean = False, Optional ByRef Mensaje As String = "",
                                             Optional s1 As String = "", Optional s2 As String = "") As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function CV_Logistica(Id As String, Logistica As __Logistica, ByRef Campos As String(), ByRef Valores As Object()) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function DesasignarEntradaTransformacion(Id As String, Texto As String) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function DimeDatosTrazabilidad_Origen(Id As String, ByRef Datos As DatosTrazabilidad, Optional b As Boolean = False) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function DimePaletDefinitivo(Codigo As String) As String
                Throw New NotImplementedException()
            End Function
            Public Function DimePesoNeto(Id As String, ByRef Peso As Double, Optional n1 As Integer = 0, Optional n2 As Integer = 0, Optional n3 As Integer = 0,
                                         Optional n4 As Integer = 0, Optional x As Object = Nothing) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function EnfardadoSacarEtiquetaManual(CodArticulo As String, Cajas As Integer) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function EnfardadoSacarEtiquetaManual(Ids As DataTable) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function EnfardadoSacarEtiquetaManual(Ids As String()) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function EntradaEnTransformacion(Id As String, IdLote As Integer, Optional LineaProduccion As String = "", Optional Fecha As Date = Nothing, Optional Serie As String = "",
                                                    Optional b As Boolean = False, Optional s1 As String = "", Optional s2 As String = "", Optional s3 As String = "") As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function EntradaEnTransformacion_obsoleto_(Id As String, Fecha As Date, Optional IdLote As Long = 0, Optional Lote As String = "", Optional Lote2 As String = "",
                                                              Optional CodPersonal As String = "", Optional Serie As String = "", Optional OrdenProd As String = "", Optional OrdenTrabajo As String = "",
                                                              Optional OrdenTrabajo2 As String = "", Optional LineaProduccion As String = "", Optional n1 As Integer = 0, Optional s1 As String = "",
                                                              Optional b1 As Boolean = False, Optional s2 As String = "", Optional n2 As Integer = 0, Optional n3 As Integer = 0,
                                                              Optional s3 As String = "", Optional CodArticulo As String = "", Optional s4 As String = "", Optional b2 As Boolean = False) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function EnviarEtiqueta(s As String, Id As String, Plantilla As String, Info As Control, Optional Palet As String = "", Optional Impresora As Integer = 0) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function EstaLoteBloqueado(s As String, Lote As String, CodArticulo As String, Avisar As Boolean, PorEmpresa As Boolean) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function EstaBloqueado(Fila As DataRow, Avisar As Boolean) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function IdDadoIdCorto(IdCorto As String) As String
                Throw New NotImplementedException()
            End Function
            Public Function IdDadoPale(Codigo As String, Optional b As Boolean = False, Optional Tipo As __ProduccionAgrupaciones.TipoAgrupaciones = __ProduccionAgrupaciones.TipoAgrupaciones.Palet,
                                       Optional ByRef Ids As DataTable = Nothing) As String
                Throw New NotImplementedException()
            End Function
            Public Function Nuevo_PT(Logistica As __Logistica, FechaEnvasado As Date, FechaLote As Date, NumSerie As Integer, Lote As String, Lote2 As Object, Ubicacion As String,
                                     s As String, Campos As String(), Valores As Object(), Optional s2 As String = "") As String
                Throw New NotImplementedException()
            End Function
            Public Function SacarEtiqueta(Tipo As __Utilidades.__Etiquetado.TiposEtiqueta, Id As String, Impresora As String, s As String) As Boolean
                Throw New NotImplementedException()
            End Function
        End Class

        ''' <summary>Groups of elements (pallets by SSCC).</summary>
        Public Class __ProduccionAgrupaciones
            Private ReadOnly _core As __Core

            Public Enum TipoAgrupaciones
                Elementos
                Pale
                Palet
            End Enum

            Public Sub New(Core As __Core)
                _core = Core
            End Sub

            Public Function AsignarPesoBrutoPaletConVariosIds(Ids As DataTable, Peso As Decimal, Etiquetado As Boolean) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function DatoComun(Id As String, Campo As String, ByRef Valor As String, Optional n As Integer = 0, Optional x As Object = Nothing) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function DimeElementos(Codigo As String, Tipo As TipoAgrupaciones, Optional Filtro As String = "", Optional Campos As String = "ID", Optional n As Integer = 0) As DataTable
                Throw New NotImplementedException()
            End Function
            Public Function DimeNuevoSSCC(b As Boolean, Optional CodPedido As String = "") As String
                Throw New NotImplementedException()
            End Function
            Public Function SacarEtiquetaAgrupacion(Id As String, CodPedido As String, b As Boolean, Optional s As String = "", Optional Etiqueta As String = "", Optional b2 As Boolean = False) As Boolean
                Throw New NotImplementedException()
            End Function
        End Class

        ''' <summary>An article as a customer's delivery point receives it: packaging, tares, labels, pallets of orders.</summary>
        Public Class __Producto
            Private ReadOnly _core As __Core
            Private ReadOnly _info As Control

            Public Structure DefArticulo
                Public codArticulo, nombre, tipoCaja, tipoPalet As String
                Public udCaja, cajasPale As Integer
                Public taraCaja, taraPale, taraUd As Decimal
                Public GenerarLotes As Boolean
                Public estadoConservacion As String
            End Structure

            Public Structure DefExpedicion
                Public codPedido, codCliente, codCentro, nombreCentro, tipoCliente As String
                Public fechaEntrega As Date
            End Structure

            ''' <summary>Info: where messages about labels are shown (may be Nothing).</summary>
            Public Sub New(Core As __Core, Info As Control)
                _core = Core
                _info = Info
            End Sub

            Public Property UltimoIdEtiquetado As String = ""

            Public Function Articulo(CodArticulo As String, Optional Cliente As String = "", Optional Centro As String = "") As DefArticulo
                Throw New NotImplementedException()
            End Function
            Public Function CalculaPesoNeto(Art As DefArticulo, Unidades As Integer) As Double
                Throw New NotImplementedException()
            End Function
            Public Function CalculaTara(Art As DefArticulo, Palets As Integer, Cajas As Integer, Unidades As Integer) As Decimal
                Throw New NotImplementedException()
            End Function
            Public Function DimeCondicionPT(OrdenProd As String, OrdenTrabajo As String, Art As DefArticulo, Exp As DefExpedicion, LineaProduccion As String) As String
                Throw New NotImplementedException()
            End Function
            Public Function EnviarEtiqueta(Id As String, EstadoConservacion As String, s As String) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function EtiquetarPaletCYE(Id As String, Exp As DefExpedicion, Art As DefArticulo, Cajas As Integer, Unidades As Integer, OrdenProd As String,
                                              OrdenTrabajo As String, Palet As String) As Boolean
                Throw New NotImplementedException()
            End Function
            Public Function Expedicion(CodPedido As String, LineaPedido As Integer) As DefExpedicion
                Throw New NotImplementedException()
            End Function
            Public Function GrabarRegistroPaletParcialCYE(Palet As String, LineaProduccion As String, Fecha As Date, Exp As DefExpedicion, Art As DefArticulo, n As Integer,
                                                          Cajas As Integer, Unidades As Integer, OrdenProd As String, OrdenTrabajo As String, Lote As String,
                                                          Ubicacion As String, b As Boolean) As String
                Throw New NotImplementedException()
            End Function
            Public Function NuevoPaletCYE(LineaProduccion As String, Fecha As Date, Exp As DefExpedicion, Art As DefArticulo, Cajas As Integer, Unidades As Integer,
                                          OrdenProd As String, OrdenTrabajo As String, Lotes As String(), CajasLote As Integer(), Ubicacion As String, Manual As Boolean,
                                          NumEnfardado As String, SSCC As String, b As Boolean, n As Integer) As String()
                Throw New NotImplementedException()
            End Function
            Public Function PreguntarLote(CodArticulo As String, ByRef Lote As String, ByRef FechaEnvasado As Date, FechaProduccion As Date, Optional b As Boolean = False) As Boolean
                Throw New NotImplementedException()
            End Function
        End Class

    End Class

End Class

''' <summary>The packaging of a product as registered: pallets, boxes, units and their tares.</summary>
Public Class __Logistica

    Public Sub New(Core As __Core, Tipo As __Core.__Empresa.__Produccion.__TiposRegistros.tiposRegistro, CodArticulo As String, Cantidad As Decimal,
                   Optional Palets As Integer = 0, Optional Cajas As Integer = 0, Optional b As Boolean = False, Optional Unidades As Integer = 0, Optional s As String = "")
        Throw New NotImplementedException()
    End Sub

    Public Property TipoPalet As String = ""
    Public Property TipoCaja As String = ""
    Public Property NumeroPalets As Integer
    Public Property UnidadesCaja As Integer
    Public Property CajasPalet As Integer
    Public Property TaraUnidad As Decimal
    Public Property Tara As Decimal
End Class
