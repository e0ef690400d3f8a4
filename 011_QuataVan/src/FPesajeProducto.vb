''' <summary>
''' The weighing of a product of the transformation entry that goes back to raw material (devolucionMP) or is
''' written off as waste (merma): the element Id, and for waste the order, line and lot it comes from (z_).
''' </summary>
Public Class FPesajeProducto
    Inherits DevExpress.XtraEditors.XtraForm

    Public Enum TiposProducto
        devolucionMP
        merma
    End Enum

    Private ReadOnly _StrP As __QuataVan
    Private ReadOnly _tipo As TiposProducto
    Private ReadOnly _id As String

    Public Property z_CodArtFinalOri As String = ""
    Public Property z_OpOrigen As String = ""
    Public Property z_OtOrigen As String = ""
    Public Property z_LineaPrOrigen As String = ""
    Public Property z_Lote2 As String = ""

    Public Sub New(StrP_ As __QuataVan, tipo_ As TiposProducto, id_ As String)
        _StrP = StrP_
        _tipo = tipo_
        _id = id_
        Text = If(tipo_ = TiposProducto.merma, "Pesaje de merma", "Pesaje de devolución a materia prima")
    End Sub

End Class
