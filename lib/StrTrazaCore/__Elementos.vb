Imports StrMaestroDX
Imports VALRITO.Data
Imports VALRITO.Types

Partial Public Class __Core

    Partial Public Class __Empresa

        ''' <summary>The traceability elements (ELEM_RECEPCION): pallets, boxes and pieces, their lots, places and labels.</summary>
        Partial Public Class __ProduccionElementos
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

        End Class

        ''' <summary>Groups of elements (pallets by SSCC).</summary>
        Partial Public Class __ProduccionAgrupaciones
            Private ReadOnly _core As __Core

            Public Enum TipoAgrupaciones
                Elementos
                Pale
                Palet
            End Enum

            Public Sub New(Core As __Core)
                _core = Core
            End Sub
        End Class

        ''' <summary>An article as a customer's delivery point receives it: packaging, tares, labels, pallets of orders.</summary>
        Partial Public Class __Producto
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

        End Class

    End Class

End Class
