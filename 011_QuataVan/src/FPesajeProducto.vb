Imports DevExpress.XtraEditors
Imports StrExtensiones.Extensiones
Imports StrTrazaCore

''' <summary>
''' The weighing of a product of the transformation entry that goes back to raw material (devolucionMP) or is
''' written off as waste (merma): the element Id, and for waste the order, line and lot it comes from (z_).
''' The product weighed on the workstation's scale is a new element in the store, labelled on its printer:
''' a return keeps the article and traceability of the element Id; waste is of the waste article chosen.
''' </summary>
Public Class FPesajeProducto
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' The member name is stored as TipoRegistro through ToString, so renaming a member changes the
    ''' value written with every new element.
    ''' </summary>
    Public Enum TiposProducto
        devolucionMP
        merma
    End Enum

    Private ReadOnly _StrP As __QuataVan
    Private ReadOnly _tipo As TiposProducto
    Private ReadOnly _id As String

    ''' <summary>
    ''' These are read in merma mode only: once at Load for the origin label and again in Grabar for
    ''' the stored fields and the lot. Values set between those two moments reach the record but not
    ''' the label.
    ''' </summary>
    Public Property z_CodArtFinalOri As String = ""
    Public Property z_OpOrigen As String = ""
    Public Property z_OtOrigen As String = ""
    Public Property z_LineaPrOrigen As String = ""
    Public Property z_Lote2 As String = ""

    Friend WithEvents LOrigen As New LabelControl With {.Name = "LOrigen", .Location = New Point(12, 12), .AutoSizeMode = LabelAutoSizeMode.None, .Size = New Size(560, 40)}
    Friend WithEvents CoArticulo As New ComboBoxEdit With {.Name = "CoArticulo", .Location = New Point(12, 60), .Size = New Size(420, 24)}
    Friend WithEvents CoBasculas As New ComboBox With {.Name = "CoBasculas", .Location = New Point(12, 100), .Width = 200, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents BPesoBruto As New Button With {.Name = "BPesoBruto", .Text = "Peso >", .Location = New Point(220, 98)}
    Friend WithEvents TPesoBruto As New TextBox With {.Name = "TPesoBruto", .Location = New Point(310, 100), .Width = 120}
    Friend WithEvents LLTara As New Label With {.Name = "LLTara", .Text = "Tara", .Location = New Point(12, 140), .Width = 60}
    ''' <summary>
    ''' The tare starts at 0, so with no tare chosen the net weight equals the gross weight.
    ''' </summary>
    Friend WithEvents CoTara As New ComboBox With {.Name = "CoTara", .Text = "0", .Location = New Point(80, 138), .Width = 120}
    Friend WithEvents LPesoNeto As New Label With {.Name = "LPesoNeto", .Location = New Point(310, 138), .Width = 120, .BackColor = Color.Black, .ForeColor = Color.Lime}
    Friend WithEvents LPesoRecibido As New Label With {.Name = "LPesoRecibido", .Location = New Point(12, 170), .Width = 420}
    ''' <summary>
    ''' The integer value of this box is passed to __Logistica in two argument positions.
    ''' </summary>
    Friend WithEvents TCajas As New TextEdit With {.Name = "TCajas", .Text = "1", .Location = New Point(80, 200), .Width = 60}
    Friend WithEvents BGrabar As New SimpleButton With {.Name = "BGrabar", .Text = "(F3) Grabar", .Location = New Point(320, 240), .Size = New Size(120, 36)}
    Friend WithEvents BCerrar As New SimpleButton With {.Name = "BCerrar", .Text = "(F11) Cerrar", .Location = New Point(450, 240), .Size = New Size(120, 36)}
    ''' <summary>
    ''' The timer is handed to CargarBasculaActual at load, together with the weight controls.
    ''' </summary>
    Friend WithEvents TimerPeso As New Timer With {.Interval = 300}

    ''' <summary>
    ''' The fields already hold positioned controls. This adds them to the form, plus an unnamed
    ''' "Cajas" label that nothing else refers to.
    ''' </summary>
    Public Sub New(StrP_ As __QuataVan, tipo_ As TiposProducto, id_ As String)
        _StrP = StrP_
        _tipo = tipo_
        _id = id_
        Text = If(tipo_ = TiposProducto.merma, "Pesaje de merma", "Pesaje de devolución a materia prima")
        ClientSize = New Size(584, 290)
        ' F3 and F11 reach FPesajeProducto_KeyDown even while an editor has focus.
        KeyPreview = True
        StartPosition = FormStartPosition.CenterScreen
        Controls.AddRange({LOrigen, CoArticulo, CoBasculas, BPesoBruto, TPesoBruto, LLTara, CoTara, LPesoNeto, LPesoRecibido,
                           New Label With {.Text = "Cajas", .Location = New Point(12, 203), .Width = 60}, TCajas, BGrabar, BCerrar})
    End Sub

    Private Sub FPesajeProducto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The scale controls are bound here, before the single reading at the end of Load.
            _StrP.Core.Utilidades.Basculas.CargarBasculaActual(CoBasculas, CoTara, TPesoBruto, LPesoNeto, Nothing, TimerPeso, BPesoBruto, LPesoRecibido, LLTara)
            ' o is Nothing when the Id has no row, and then the origin label shows no article.
            Dim o = _StrP.Core.Empresa.Produccion.Elem(_id).DataRow(_id)
            Dim codArt = If(o Is Nothing, "", o("COD_ARTICULO").ToString())
            LOrigen.Text = "ID origen: " & _id & "   " & codArt & " " & _StrP.Core.Empresa.Articulos.DimeNombre(codArt) & vbCrLf &
                           If(_tipo = TiposProducto.merma, "Merma de " & z_CodArtFinalOri & "  OP: " & z_OpOrigen & "  OT: " & z_OtOrigen & "  Línea: " & z_LineaPrOrigen & "  Lote: " & z_Lote2,
                              "Devolución a materia prima")
            ' For waste the user chooses the article from the list. For a return the combo is
            ' filled with the element's own article and disabled.
            If _tipo = TiposProducto.merma Then
                ' The waste articles: those of a kind of yield that is not the main product.
                Dim dt = _StrP.Db.GetDataTable("SELECT A.COD_ARTICULO+'  '+A.NOMBRE FROM ARTICULOS A JOIN TB_ART_TIPOS_ESCANDALLO TE ON TE.TipoEsc=A.TipoEscPT WHERE COALESCE(TE.Principal,0)=0 ORDER BY A.COD_ARTICULO")
                StrDX.ClXtraEditors.ComboBoxEdit.ComboRellenar(CoArticulo, SL.Datos.A_Array(dt), True)
            Else
                ' This uses the same "code, two spaces, name" layout as the waste list rows, so
                ' Grabar reads the article the same way in both modes.
                CoArticulo.Text = codArt & "  " & _StrP.Core.Empresa.Articulos.DimeNombre(codArt)
                CoArticulo.Enabled = False
            End If
            _StrP.Core.Utilidades.Basculas.BasculaActual.LeerPeso()
        Catch ex As Exception
            ' A load failure is reported, but the form stays open.
            SW.Util.MostrarError(ex)
        End Try
    End Sub

    Private Sub FPesajeProducto_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' The result of Grabar is ignored here because Grabar closes the form itself on success.
        If e.KeyCode = Keys.F3 Then Grabar()
        If e.KeyCode = Keys.F11 Then Close()
    End Sub

    Private Sub BGrabar_Click(sender As Object, e As EventArgs) Handles BGrabar.Click
        Grabar()
    End Sub

    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        Close()
    End Sub

    ''' <summary>Registers the product weighed and prints its label; False when something is missing or wrong.</summary>
    Private Function Grabar() As Boolean
        ' Grabar validates the input, builds parallel field and value lists, creates the element,
        ' tries the label, and then closes with OK.
        Try
            Dim codArt = SL.Datos.VCad(CoArticulo.Text)
            Dim peso = TPesoBruto.Text.A_Decimal
            Dim tara = CoTara.Text.A_Decimal
            Dim cajas = TCajas.Text.A_Integer
            If codArt = "" Then
                _StrP.Core.Utilidades.W_Ko("Indique el artículo")
                Return False
            End If
            ' The net weight must be positive. For example, gross 10.5 with tare 0.5 passes, while
            ' 0.5 with tare 0.5 is rejected.
            If peso <= tara Then
                _StrP.Core.Utilidades.W_Ko("Peso incorrecto: " & Format(peso, _StrP.Core.WeightFormat) & " (tara " & Format(tara, _StrP.Core.WeightFormat) & ")")
                Return False
            End If
            ' Only return mode reads o. If the source row is missing there, o(c) throws, and the
            ' Catch reports the error before anything is created.
            Dim o = _StrP.Core.Empresa.Produccion.Elem(_id).DataRow(_id)
            ' The same index pairs a column with its value, so every AddRange or Add must extend
            ' both lists together.
            Dim campos As New List(Of String), valores As New List(Of Object)
            Dim lote As String
            If _tipo = TiposProducto.merma Then
                campos.AddRange({"OpOrigen", "OtOrigen", "LineaProduccion", "CodArticuloFinal", "Lote2Origen"})
                valores.AddRange({z_OpOrigen, z_OtOrigen, z_LineaPrOrigen, z_CodArtFinalOri, z_Lote2})
                lote = z_Lote2
            Else
                ' What goes back to the store keeps the traceability of the element it came from.
                For Each c In {"Lote2Origen", "FECHA_PROD", "FECHA_CAD", "FECHA_MATANZA", "PAIS_ORIGEN", "PAIS_CRIANZA", "PAIS_SACRIFICIO", "PAIS_DESPIECE", "NRS_MATADERO", "NRS_DESPIECE", "COD_UBICACION"}
                    campos.Add(c)
                    ' Null source columns are passed as the text "NULL" rather than as DBNull.
                    valores.Add(If(o(c) Is DBNull.Value, "NULL", o(c)))
                Next
                ' A return takes the lot from the source element's LoteOrigen, while waste uses
                ' z_Lote2.
                lote = o("LoteOrigen").ToString()
            End If
            ' Both kinds get these two fields. For waste from element E1, TipoRegistro is "merma"
            ' and ObsDesglose is "merma:E1".
            campos.AddRange({"TipoRegistro", "ObsDesglose"})
            valores.AddRange({_tipo.ToString(), _tipo.ToString() & ":" & _id})
            ' The box record carries the gross weight, with the tare set apart, so no net value is
            ' computed here.
            Dim log As New __Logistica(_StrP.Core, StrTrazaCore.__Core.__Empresa.__Produccion.__TiposRegistros.tiposRegistro.Caja, codArt, peso, 0, cajas, True, cajas) With {.Tara = tara}
            ' The same lot is passed in both lot positions and Now for both dates. An empty Id is
            ' the only failure signal checked.
            Dim id = _StrP.Core.Empresa.ProduccionElementos.Nuevo_PT(log, Now, Now, 0, lote, lote, "", "", campos.ToArray(), valores.ToArray())
            If id = "" Then
                _StrP.Core.Utilidades.W_Ko("No se pudo registrar el pesaje")
                Return False
            End If
            ' The message shows the net weight: gross 10.5 with tare 0.5 gives 10.
            Dim msg = "Registrado " & id & ": " & Format(peso - tara, _StrP.Core.WeightFormat) & " kg de " & codArt
            ' A label is tried only when a default element printer exists. A failed print leaves
            ' the element registered and only omits "Etiqueta OK" from the message.
            Dim impresora = _StrP.Core.Utilidades.Etiquetado.EtiquetaPorDefecto(StrTrazaCore.__Core.__Utilidades.__Etiquetado.TiposEtiqueta.Elemento)
            If impresora <> "" AndAlso _StrP.Core.Empresa.ProduccionElementos.SacarEtiqueta(StrTrazaCore.__Core.__Utilidades.__Etiquetado.TiposEtiqueta.Elemento, id, impresora, "") Then
                msg &= vbCrLf & "Etiqueta OK"
            End If
            _StrP.Core.Utilidades.W_Ok(msg)
            ' The OK result tells the caller that a product was registered.
            DialogResult = DialogResult.OK
            Close()
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function

End Class
