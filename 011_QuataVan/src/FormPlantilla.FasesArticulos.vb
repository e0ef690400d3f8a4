' Form code that lets the user maintain the phases of a production template or order, and the
' raw-material (Mp) and product (Pt) lines inside each phase. The _EsPlantilla flag selects the
' mode. In template mode, row keys have two parts taken from the phase row. In order mode,
' TCodigo.Text is put in front of the phase key and some line keys also get a Detalle number.
' CodigoFaseActual and CodigoLinea build those keys for the Maestro editors. After each change,
' the matching Rellena* method reloads its grid. Focus changes in the grids drive RellenaDetalle,
' which shows summed quantities for the focused line.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports SW
Imports SL
Imports StrDX
Imports StrMaestroDX
Imports StrTrazaCore
Imports StrExtensiones.Extensiones
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports StrGeneradorArchivos

Partial Public Class FormPlantilla
    Inherits DevExpress.XtraEditors.XtraForm

#Region " FASES "

    ''' <summary>
    ''' In template mode, this opens the phase editor with CondicionCodigo(). In order mode, it
    ''' copies a phase from a chosen template into the order. It copies every Mp and Pt line of that
    ''' phase and rescales quantities to a coefficient the user enters. RellenaFases runs at the end
    ''' on every path, including a cancelled choice.
    ''' </summary>
    Private Sub BFasesNuevo_Click(sender As Object, e As EventArgs) Handles BFasesNuevo.Click
        Try
            If _EsPlantilla Then
                _MaestroFases.WinPantallaNuevo(-1, "",,, CondicionCodigo())
            Else
                Dim cP As String = _StrP.Plantillas.WinPantallaSeleccionar("{Codigo},{Nombre}","",,"{OmitirAnulados}","{CampoCodigo}",False)
                If cP <> "" Then
                    Dim WhereFP As String = "Plantilla=" & _StrP.dbE.SQL.PonComillas(cP)
                    Dim cF As String
                    ' If the template has exactly one phase, it is taken without asking. Otherwise
                    ' the user picks one, and an empty pick ends the copy.
                    If _StrP.PlantillaFases.NumeroRegistros(WhereFP) = 1 Then
                        cF = _StrP.PlantillaFases.ValorCampo_C(WhereFP, "Fase").ToString
                    Else
                        cF = _StrP.PlantillaFases.WinPantallaSeleccionar("Fase",,, WhereFP)
                    End If
                    If cF <> "" Then
                        Dim dr As DataRow = _StrP.PlantillaFases.DataRow(cP & "," & cF)
                        If dr Is Nothing Then
                            MsgBox("Fase no encontrada:" & cP & "-" & cF)
                        Else
                            ' WhereFP is narrowed from the whole template to this single phase, so
                            ' that only its Mp and Pt lines are read below.
                            WhereFP = _StrP.PlantillaFases.Condicion(cP & "," & cF)
                            Dim Coeficiente As Double = A_Double_O(dr!Coeficiente)
                            ' A zero or empty template coefficient is treated as 1. Without this,
                            ' the scaling below would divide by zero.
                            If Coeficiente = 0 Then Coeficiente = 1
                            Dim c As String = ""
                            If SW.Util.StrInputBox("Coeficiente:", c, True) Then
                                ' The input starts empty. CDbl throws on text it cannot convert,
                                ' and the outer Catch passes that to MostrarError before anything
                                ' is inserted.
                                Dim coefNuevo As Double = CDbl(c)

                                Dim familiaF As String = dr!Familia.ToString

                                ' When the template phase has no family, the user picks one from
                                ' TB_FAMILIAS. The first column of the first returned row, CODIGO,
                                ' is used. If the grid returns Nothing, the family stays empty.
                                If familiaF = "" Then
                                    Dim dtFamilia As DataTable = XtraGridManager.MostrarGrid_Seleccion("Familia", _StrP.dbE, "SELECT CODIGO,NOMBRE FROM TB_FAMILIAS ORDER BY CODIGO", "", True, "", "", False)
                                    If dtFamilia IsNot Nothing Then familiaF = dtFamilia.Rows(0)(0).ToString
                                End If
                                ' The order phase is created first. Its lines are copied only if
                                ' Nuevo returns an id, so lines are never added without their
                                ' phase.
                                Dim id As Object = _StrP.OrdenProdFases.Nuevo(New String() {"OrdenProd", "Plantilla", "Fase", "Nombre", "Orden", "SoloEscanearMP", "Coeficiente", "Familia"},
                                                                               New Object() {Me.TCodigo.Text, cP, cF, dr!Nombre, dr!Orden, dr!SoloEscanearMp, coefNuevo, familiaF})
                                If id IsNot Nothing Then
                                    Dim idF As String = id.ToString
                                    Dim dtMp As DataTable = _StrP.PlantillaMp.DT(False, "*", WhereFP, "Orden")
                                    If dtMp IsNot Nothing Then
                                        For Each rMp As DataRow In dtMp.Rows
                                            ' Each line is rescaled by coefNuevo / Coeficiente.
                                            ' Example: Unidades 10, template coefficient 2, new
                                            ' coefficient 5 gives 10 * 5 / 2 = 25. CodArticulo is
                                            ' left empty, and the phase family replaces the line's
                                            ' own.
                                            _StrP.OrdenProdMp.Nuevo(New String() {"OrdenProd", "Plantilla", "Fase", "Linea", "ArtGen", "Nombre", "CodArticulo", "Familia", "Unidades", "Peso_kg", "Orden", "Observaciones"},
                                                                                 New Object() {Me.TCodigo.Text, cP, cF, rMp!Linea, rMp!ArtGen, rMp!Nombre, "", familiaF, A_Double_O(rMp!Unidades) * coefNuevo / Coeficiente, A_Double_O(rMp!Peso_kg) * coefNuevo / Coeficiente, rMp!Orden, rMp!Observaciones})
                                        Next
                                    End If
                                    Dim dtPt As DataTable = _StrP.PlantillaPt.DT(False, "*", WhereFP, "Orden")
                                    If dtPt IsNot Nothing Then
                                        For Each rPt As DataRow In dtPt.Rows
                                            ' Product lines are copied with the same scaling and
                                            ' column mapping as the raw-material lines above.
                                            _StrP.OrdenProdPt.Nuevo(New String() {"OrdenProd", "Plantilla", "Fase", "Linea", "ArtGen", "Nombre", "CodArticulo", "Familia", "Unidades", "Peso_kg", "Orden", "Observaciones"},
                                                                                New Object() {Me.TCodigo.Text, cP, cF, rPt!Linea, rPt!ArtGen, rPt!Nombre, "", familiaF, A_Double_O(rPt!Unidades) * coefNuevo / Coeficiente, A_Double_O(rPt!Peso_kg) * coefNuevo / Coeficiente, rPt!Orden, rPt!Observaciones})
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            End If
            RellenaFases()
        Catch ex As Exception
            MostrarError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the key of the focused phase row, or "" when no row is focused or an error occurs.
    ''' Template mode joins the first two columns, for example "P1,F2". Order mode puts the order
    ''' code first, for example "OP7,P1,F2".
    ''' </summary>
    Private Function CodigoFaseActual() As String
        Try
            Dim dr As DataRow = _StrGridFases.FilaActual
            If dr IsNot Nothing Then
                If _EsPlantilla Then
                    Return dr(0).ToString & "," & dr(1).ToString
                Else
                    Return Me.TCodigo.Text & "," & dr(0).ToString & "," & dr(1).ToString
                End If
            Else
                Return ""
            End If
        Catch ex As Exception
            MostrarError(ex)
            Return ""
        End Try
    End Function
    Private Sub BFasesEditar_Click(sender As Object, e As EventArgs) Handles BFasesEditar.Click
        Try
            Dim Codigo As String = CodigoFaseActual()
            If Codigo <> "" Then
                _MaestroFases.WinPantallaEditar(Codigo)
            Else
                DarMensaje("Seleccione fase")
            End If

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub BFasesBorrar_Click(sender As Object, e As EventArgs) Handles BFasesBorrar.Click
        Try
            Dim codigo As String = CodigoFaseActual()
            If codigo <> "" Then
                If MsgBox("¿Desea borrar la fase '" & codigo & "'?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    _MaestroFases.Borrar(codigo)
                    RellenaFases()
                End If
            Else
                DarMensaje("Seleccione fase")
            End If

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ReducirOrden and AumentarOrden return a Boolean. The grid is reloaded only when they report
    ''' a change.
    ''' </summary>
    Private Sub BFasesSubir_Click(sender As Object, e As EventArgs) Handles BFasesSubir.Click
        Try
            Dim Codigo As String = CodigoFaseActual()
            If Codigo <> "" Then
                If _MaestroFases.ReducirOrden(Codigo) Then
                    RellenaFases()
                End If
            End If

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub
    Private Sub BFasesBajar_Click(sender As Object, e As EventArgs) Handles BFasesBajar.Click
        Try
            Dim Codigo As String = CodigoFaseActual()
            If Codigo <> "" Then
                If _MaestroFases.AumentarOrden(Codigo) Then
                    RellenaFases()
                End If
            End If

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub


#End Region

#Region " ARTICULOS, CONSUMOS Y PRODUCTOS "
    ''' <summary>
    ''' In order mode, if the order has no phases yet, this builds them from a template instead of
    ''' adding a line. It uses the order's own Plantilla field or asks for one, then reloads all
    ''' three grids and exits. Otherwise it opens the Mp editor restricted to the current phase.
    ''' </summary>
    Private Sub BMpNuevo_Click(sender As Object, e As EventArgs) Handles BMpNuevo.Click
        Try
            If _EsPlantilla Then

            Else
                If _StrP.OrdenProdFases.NumeroRegistros("OrdenProd=" & _StrP.dbE.SQL.PonComillas(_Codigo)) = 0 Then
                    'hay que generar las fases desde una plantilla?
                    Dim Plantilla As String = _StrP.OrdenesProd.ValorCampo_s(_Codigo, "Plantilla")
                    If Plantilla = "" Then
                        Plantilla = _StrP.Plantillas.WinPantallaSeleccionarCodigo("{Codigo},{Nombre}",,, "{OmitirAnulados}")
                    End If
                    If Plantilla = "" Then
                        DarMensaje("Cancelado")
                        Exit Sub
                    End If
                    _StrP.OrdenProdFases.GeneraFases(_Codigo, Plantilla)
                    RellenaFases()
                    RellenaMp()
                    RellenaPt()
                    Exit Sub
                End If

            End If


            _MaestroMp.WinPantallaNuevo(-1, , , , CondicionFase(""))
            RellenaMp()
        Catch ex As Exception
            MostrarError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The incluirDetalle argument is passed through to CodigoLinea unchanged.
    ''' </summary>
    Private Function CodigoLineaActual(esMp As Boolean, incluirDetalle As Boolean) As String
        Dim dr As DataRow
        If esMp Then
            dr = _StrGridMP.FilaActual
        Else
            dr = _StrGridPT.FilaActual
        End If
        Return CodigoLinea(dr, esMp, incluirDetalle)
    End Function

    ''' <summary>
    ''' Builds a line key by adding Linea to the phase key. Order mode also adds Detalle, always for
    ''' Mp and for Pt only when ChMostrarDetalle is checked. Example: phase key "OP7,P1,F2", Linea
    ''' 3, Detalle 1 gives "OP7,P1,F2,3,1". It returns "" when no phase or no row is focused.
    ''' </summary>
    Private Function CodigoLinea(dr As DataRow, esMp As Boolean, incluirDetalle As Boolean) As String
        Dim c As String = ""
        Dim cF As String = CodigoFaseActual()
        If cF = "" Then Return c
        If dr Is Nothing Then Return c
        Dim Linea As Integer = _StrP.dbE.A_Integer(dr!Linea)
        c = cF & "," & Linea.ToString
        If _EsPlantilla Then Return c
        If esMp OrElse (ChMostrarDetalle.Checked And Not esMp) Then
            Dim Detalle As Integer = _StrP.dbE.A_Integer(dr!Detalle)
            c &= "," & Detalle.ToString
        End If

        Return c
    End Function

    Private Sub BMpEditar_Click(sender As Object, e As EventArgs) Handles BMpEditar.Click
        Try
            Dim codigo As String = CodigoLineaActual(True, True)
            If codigo <> "" Then
                _MaestroMp.WinPantallaEditar(codigo)
                RellenaMp()
            Else
                DarMensaje("Seleccione línea de materia prima")
            End If


        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub BPtNuevo_Click(sender As Object, e As EventArgs) Handles BPtNuevo.Click
        Try
            _MaestroPt.WinPantallaNuevo(-1, , , , CondicionFase(""))
            RellenaPt()
        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub BPtEditar_Click(sender As Object, e As EventArgs) Handles BPtEditar.Click
        Try
            Dim codigo As String = CodigoLineaActual(False, True)
            If codigo <> "" Then
                _MaestroPt.WinPantallaEditar(codigo)
                RellenaPt()
            Else
                DarMensaje("Seleccione línea de producto")
            End If

        Catch ex As Exception
            MostrarError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Deleting a raw-material line can also delete the products in the same phase whose ArtGenMP
    ''' equals the line's ArtGen, after a second confirmation. The raw-material line is deleted
    ''' whether or not those products are deleted.
    ''' </summary>
    Private Sub BMpBorrar_Click(sender As Object, e As EventArgs) Handles BMpBorrar.Click
        Try
            Dim lNextId As String = CodigoLineaActual(True, True)

            If lNextId <> "" Then
                ' ArtGen is read before the confirmation so that the related products can still be
                ' found.
                Dim ArtGen1 As String = _MaestroMp.ValorCampo_s(lNextId, "ArtGen")
                If MsgBox("¿Desea borrar la línea de materia prima seleccionada '" & lNextId & "'?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    'comprobamos si hay productos en el detalle de ese articulo generico de materia prima
                    Dim whereFM As String = CondicionFase("")
                    ' The product check runs only when a phase condition exists. Otherwise the
                    ' query would have no WHERE clause and would reach products of every phase.
                    If whereFM <> "" Then
                        Dim WhereC As String = "SELECT * FROM " & _MaestroPt.Tabla & " WHERE " & CondicionFase("")
                        WhereC &= " AND ArtGenMP=" & ArtGen1.SQL_EntreComillas
                        Dim dt As DataTable = _StrP.dbE.DataTable(WhereC)
                        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                        Else
                            If MsgBox("¿Desea borrar también los PRODUCTOS con materia prima tipo: " & ArtGen1 & "?" & vbCrLf & "Hay " & dt.Rows.Count & " referencias", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                WhereC = "DELETE FROM " & _MaestroPt.Tabla & " WHERE " & CondicionFase("")
                                WhereC &= " AND ArtGenMP=" & ArtGen1.SQL_EntreComillas
                                ' EjecutarSql returns the number of rows affected. The Pt grid is
                                ' reloaded only when at least one row was deleted.
                                Dim n As Integer = _StrP.dbE.EjecutarSql(WhereC)
                                If n > 0 Then
                                    MsgBox(n & " registros de PRODUCTO borrados")
                                    RellenaPt()
                                End If
                            End If
                        End If
                    End If
                    _MaestroMp.Borrar(lNextId)
                    RellenaMp()
                End If
            Else
                DarMensaje("Seleccione línea de materia prima")
            End If


        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub BPtBorrar_Click(sender As Object, e As EventArgs) Handles BPtBorrar.Click
        Try
            Dim codigo As String = CodigoLineaActual(False, True)
            If codigo <> "" Then
                If MsgBox("¿Desea borrar la línea de producto seleccionada '" & codigo & "'?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    _MaestroPt.Borrar(codigo)
                    RellenaPt()
                End If
            Else
                DarMensaje("Seleccione línea de producto")
            End If

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Moving a line up or down reloads the grid, which loses focus. The old row handle n is saved
    ''' first so focus can be restored at n - 1 (up) or n + 1 (down), keeping the moved line
    ''' selected. Errors while restoring focus are ignored.
    ''' </summary>
    Private Sub BMpSubir_Click(sender As Object, e As EventArgs) Handles BMpSubir.Click
        Try

            Dim codigo As String = CodigoLineaActual(True, True)
            If codigo <> "" Then
                If _MaestroMp.ReducirOrden(codigo) Then
                    Dim n As Integer = Me._StrGridMP.GridV.FocusedRowHandle
                    RellenaMp()
                    Try
                        Me._StrGridMP.GridV.ClearSelection()
                        Me._StrGridMP.GridV.FocusedRowHandle = n - 1
                        Me._StrGridMP.GridV.SelectRow(n - 1)
                    Catch ex As Exception

                    End Try
                End If
            End If

        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub BMpBajar_Click(sender As Object, e As EventArgs) Handles BMpBajar.Click
        Try
            Dim codigo As String = CodigoLineaActual(True, True)
            If codigo <> "" Then
                If _MaestroMp.AumentarOrden(codigo) Then
                    Dim n As Integer = Me._StrGridMP.GridV.FocusedRowHandle
                    RellenaMp()
                    Try
                        Me._StrGridMP.GridV.ClearSelection()
                        Me._StrGridMP.GridV.FocusedRowHandle = n + 1
                        Me._StrGridMP.GridV.SelectRow(n + 1)
                    Catch ex As Exception

                    End Try

                End If
            End If


        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Any edit of the name marks the form as changed.
    ''' </summary>
    Private Sub TNombre_EditValueChanged(sender As Object, e As EventArgs) Handles TNombre.EditValueChanged
        _hayCambios = True
    End Sub

    Private Sub BPtSubir_Click(sender As Object, e As EventArgs) Handles BPtSubir.Click
        Try
            Dim codigo As String = CodigoLineaActual(False, True)
            If codigo <> "" Then
                If _MaestroPt.ReducirOrden(codigo) Then
                    Dim n As Integer = Me._StrGridPT.GridV.FocusedRowHandle
                    RellenaPt()
                    Try
                        Me._StrGridPT.GridV.ClearSelection()
                        Me._StrGridPT.GridV.FocusedRowHandle = n - 1
                        Me._StrGridPT.GridV.SelectRow(n - 1)
                    Catch ex As Exception

                    End Try

                End If
            End If


        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

    Private Sub BPtBajar_Click(sender As Object, e As EventArgs) Handles BPtBajar.Click
        Try
            Dim codigo As String = CodigoLineaActual(False, True)
            If codigo <> "" Then
                If _MaestroPt.AumentarOrden(codigo) Then
                    Dim n As Integer = Me._StrGridPT.GridV.FocusedRowHandle
                    RellenaPt()
                    Try
                        Me._StrGridPT.GridV.ClearSelection()
                        Me._StrGridPT.GridV.FocusedRowHandle = n + 1
                        Me._StrGridPT.GridV.SelectRow(n + 1)

                    Catch ex As Exception

                    End Try
                End If
            End If


        Catch ex As Exception
            MostrarError(ex)
        End Try
    End Sub

#End Region


#Region "DETALLE"

    ''' <summary>
    ''' Changing the selection in the phase view refreshes the data of the current phase.
    ''' </summary>
    Private Sub GridView3_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView3.SelectionChanged
        RellenaFaseActual()
    End Sub

    ''' <summary>
    ''' GridView1 focus changes refresh the detail panel as raw material, and GridView2 focus
    ''' changes refresh it as product.
    ''' </summary>
    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        RellenaDetalle(True)
    End Sub
    Private Sub GridView2_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView2.FocusedRowChanged
        RellenaDetalle(False)
    End Sub

    ''' <summary>
    ''' Builds the WHERE clause for the detail query from the current phase condition plus Linea.
    ''' Detalle is added only for order-mode products with ChMostrarDetalle checked, unlike
    ''' CodigoLinea, which always adds it for Mp. Example: phase condition X, Linea 3, Detalle 2
    ''' gives "X AND Linea=3 AND Detalle=2". It returns "" when there is no phase, no grid or no
    ''' focused row.
    ''' </summary>
    Private Function CondicionDetalle(esMp As Boolean) As String
        Dim c As String = CondicionFase("")
        If CondicionFase("") = "" Then
            Return ""
        End If

        Dim drMP As DataRow
        If esMp Then
            If _StrGridMP Is Nothing Then
                Return ""
            Else
                drMP = _StrGridMP.FilaActual
            End If
        Else
            If _StrGridPT Is Nothing Then
                Return ""
            Else
                drMP = _StrGridPT.FilaActual
            End If
        End If
        If drMP Is Nothing Then
            Return ""
        End If
        Dim LineaMP As Integer = A_Integer_O(drMP!Linea)
        c &= " AND Linea=" & LineaMP.ToString
        If _EsPlantilla Then Return c
        If ChMostrarDetalle.Checked And Not esMp Then
            Dim DetalleMP As Integer = A_Integer_O(drMP!Detalle)
            c &= " AND Detalle=" & DetalleMP.ToString
        End If
        Return c

    End Function


    Private Function VaciarDetalle() As Boolean
        Me.LLinea.Text = ""
        Me.LArtGen.Text = ""
        Me.TFamilia.Text = ""
        LUnidades.Text = ""
        LPeso.Text = ""
        If _StrGridDetalle IsNot Nothing Then _StrGridDetalle.VaciarLista()
        Return True

    End Function
    ''' <summary>
    ''' Fills the detail panel for the focused Mp or Pt line. The panel shows the summed units and
    ''' weight from the order's line table, grouped by Linea, ArtGen and Familia, plus CodArticulo
    ''' when per-article detail applies. It then fills the detail list. It returns False only when
    ''' an exception was reported.
    ''' </summary>
    Private Function RellenaDetalle(EsMp As Boolean) As Boolean
        Try
            Dim Where As String = CondicionDetalle(EsMp)
            If EsMp Then
                Me.XtraTabPageDetalle.Text = "Detalle Materia Prima"
            Else
                Me.XtraTabPageDetalle.Text = "Detalle Producto"
            End If
            ' _detalleEsMp is recorded before the early exit, so it always matches the tab title
            ' even when the panel is emptied.
            _detalleEsMp = EsMp
            If Where = "" Then
                VaciarDetalle()
                Return True
            End If

            Dim Sql As String = "SELECT Linea,ArtGen,Familia"
            Sql &= ",SUM(Unidades) Unidades,SUM(Peso_kg) Peso_Kg"
            ' CodArticulo is added to both SELECT and GROUP BY under the same condition. A
            ' selected column that is not aggregated must also be grouped.
            If EsMp Or ChMostrarDetalle.Checked Then
                Sql &= ",CodArticulo"
            End If
            If EsMp Then
                Sql &= " FROM " & _StrP.OrdenProdMp.Tabla

            Else
                Sql &= " FROM " & _StrP.OrdenProdPt.Tabla
            End If
            Sql &= " WHERE " & Where
            Sql &= " GROUP BY Linea,ArtGen,Familia"
            If EsMp Or ChMostrarDetalle.Checked Then
                Sql &= ",CodArticulo"
            End If

            ' Only the row that DimeDataRow returns is shown. If no row matches, the panel is
            ' emptied rather than showing stale values.
            Dim dr As DataRow = _StrP.dbE.DimeDataRow(Sql)

            If dr Is Nothing Then
                VaciarDetalle()
                Return True
            End If
            LLinea.Text = dr!Linea.ToString
            Me.LArtGen.Text = dr!ArtGen.ToString
            Me.TFamilia.Text = dr!Familia.ToString
            ' The format "0.##" keeps at most two decimals and drops trailing zeros. For example,
            ' 12.345 shows as 12.35 and 3.0 shows as 3.
            Me.LUnidades.Text = Format(SL.__DB.__A_Double(dr!Unidades), "0.##")
            Me.LPeso.Text = Format(SL.__DB.__A_Double(dr!Peso_kg), "0.##") & " kg"
            RellenaListaDetalle(EsMp)
            Return True
        Catch ex As Exception
            MostrarError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows the name of the generic article whose code is in LArtGen, or an empty name when there
    ''' is no code. Lookup errors are ignored, so the name label keeps its previous text.
    ''' </summary>
    Private Sub LArtGen_TextChanged(sender As Object, e As EventArgs) Handles LArtGen.TextChanged
        Try
            Dim Nombre As String
            If LArtGen.Text = "" Then
                Nombre = ""
            Else
                Nombre = _StrP.ArtGenericos.DimeNombre(LArtGen.Text)
            End If
            LArtGenNombre.Text = Nombre
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
