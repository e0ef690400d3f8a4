Imports DevExpress.XtraEditors

''' <summary>A window that holds others as tabs (an MDI host).</summary>
Public Class FrmFormularioTab
    Inherits XtraForm

    Public Sub New()
        IsMdiContainer = True
        Text = "STR"
        WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>The window closes with the last of the forms it holds.</summary>
    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        For Each f In MdiChildren
            AddHandler f.FormClosed, Sub(cerrada, ev) If MdiChildren.All(Function(c) c Is cerrada OrElse c.IsDisposed) Then Close()
        Next
    End Sub

End Class

''' <summary>
''' The elements of a pallet (SSCC) still in the store, to choose which go on: DT holds them (ID first) with the column
''' SEL, ticked for those chosen; HayCambioLote asks for a new lot. Fila: the line's current lot, shown.
''' </summary>
Public Class FrmSsccSeleccionarContenido
    Inherits XtraForm

    Private ReadOnly _lista As New CheckedListBox With {.Name = "ListElementos", .Dock = DockStyle.Fill, .CheckOnClick = True}
    Private ReadOnly _cambioLote As New CheckEdit With {.Name = "ChCambioLote", .Text = "Cambio de lote", .Dock = DockStyle.Bottom}

    Public Sub New(Core As __Core, SSCC As String, Fila As DataRow)
        Text = "Contenido del palet " & SSCC
        Size = New Size(640, 420)
        StartPosition = FormStartPosition.CenterParent
        DT = Core.Db.GetDataTableWithParameters("SELECT E.ID, E.COD_ARTICULO, A.NOMBRE, E.Lote2Origen, E.PESO_BRUTO-E.TARA Neto FROM ELEM_RECEPCION E" &
                                                " LEFT JOIN ARTICULOS A ON A.COD_ARTICULO=E.COD_ARTICULO WHERE E.COD_PALET=@p0 AND E.DESTINO='Almacen' ORDER BY E.ID", SSCC)
        DT.Columns.Add("SEL", GetType(Boolean))
        For Each r As DataRow In DT.Rows
            _lista.Items.Add(String.Join("   ", r.ItemArray.Take(5)), True)
        Next
        Dim aceptar As New SimpleButton With {.Name = "BAceptar", .Text = "Aceptar", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
        Dim cancelar As New SimpleButton With {.Name = "BCancelar", .Text = "Cancelar", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
        Dim abajo As New PanelControl With {.Dock = DockStyle.Bottom, .Height = 36}
        abajo.Controls.AddRange({aceptar, cancelar})
        Controls.AddRange({_lista, _cambioLote, abajo,
                           New LabelControl With {.Dock = DockStyle.Top, .Text = "Lote actual de la línea: " & If(Fila Is Nothing, "(ninguno)", Fila("Lote").ToString())}})
        AcceptButton = aceptar
        CancelButton = cancelar
        AddHandler aceptar.Click, Sub()
                                      For i = 0 To DT.Rows.Count - 1
                                          DT.Rows(i)("SEL") = _lista.GetItemChecked(i)
                                      Next
                                      HayCambioLote = _cambioLote.Checked
                                  End Sub
    End Sub

    Public Property DT As DataTable
    Public Property HayCambioLote As Boolean

End Class

''' <summary>The label printer of a workstation, as a control: which label it prints (CodigoEtiqueta) and on which of the workstation's printers (Etiquetadora: its number, 0 the first).</summary>
Public Class StrEtiquetado
    Inherits UserControl

    Private ReadOnly _texto As New DevExpress.XtraEditors.LabelControl With {.Dock = DockStyle.Fill, .AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None}

    Public Sub New()
        Controls.Add(_texto)
    End Sub

    Public Property Caption As String = ""
    Public Property CodigoEtiqueta As String = ""
    Public Property Etiquetadora As Integer

    ''' <summary>Takes the label Plantilla and shows it with its printer; False when the workstation has no such printer.</summary>
    Public Function Iniciar(Core As __Core, Tipo As __Core.__Utilidades.__Etiquetado.TiposEtiqueta, Plantilla As String, IdPlantilla As Integer) As Boolean
        CodigoEtiqueta = Plantilla
        Dim fila = Core.Utilidades.Etiquetado.Etiquetadoras().Rows.Cast(Of DataRow)().ElementAtOrDefault(Math.Max(0, Etiquetadora - 1))
        _texto.Text = Caption & ": " & Plantilla & vbCrLf & If(fila Is Nothing, "Sin etiquetadora", fila("Maquina").ToString() & " - " & fila("Nombre").ToString() & " (" & fila("IP").ToString() & ")")
        Return fila IsNot Nothing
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
