Imports DevExpress.XtraEditors

''' <summary>A window that holds others as tabs (an MDI host).</summary>
Public Class FrmFormularioTab
    Inherits XtraForm

    Public Sub New()
        IsMdiContainer = True
        Text = "STR"
        WindowState = FormWindowState.Maximized
    End Sub

End Class

''' <summary>The elements of a pallet (SSCC) to choose which go on: DT holds them with the column SEL.</summary>
Public Class FrmSsccSeleccionarContenido
    Inherits XtraForm

    Public Sub New(Core As __Core, SSCC As String, Fila As DataRow)
        Throw New NotImplementedException()
    End Sub

    Public Property DT As DataTable
    Public Property HayCambioLote As Boolean

End Class

''' <summary>The label printer of a workstation, as a control: which printer and which label it prints.</summary>
Public Class StrEtiquetado
    Inherits UserControl

    Public Property Caption As String = ""
    Public Property CodigoEtiqueta As String = ""
    Public Property Etiquetadora As Integer

    Public Function Iniciar(Core As __Core, Tipo As __Core.__Utilidades.__Etiquetado.TiposEtiqueta, Plantilla As String, IdPlantilla As Integer) As Boolean
        Throw New NotImplementedException()
    End Function

End Class

''' <summary>A flat YAML code read from a label ("MID: ...", "Lote: ..."): the lot is the value of Lote (or Lot).</summary>
Public Class __Yaml

    Public Sub New(Texto As String)
        Valores = VALRITO.Setup.__SetupBase.Parse(Texto)
        Dim l As String = Nothing
        Lote = If(Valores.TryGetValue("Lote", l) OrElse Valores.TryGetValue("Lot", l), l, "")
        ProcesadoCorrecto = Lote <> ""
    End Sub

    Public ReadOnly Property Valores As Dictionary(Of String, String)
    Public ReadOnly Property Lote As String
    Public ReadOnly Property ProcesadoCorrecto As Boolean

End Class
