Imports StrTrazaCore
Imports StrDX
Imports StrExtensiones
Imports DevExpress.XtraEditors

Partial Public Class FEncajado
    Inherits DevExpress.XtraEditors.XtraForm

    'GRIDCONTROL:

    'DATOS SELECCIONADOS:

    ''' <summary>
    ''' Boxes and pallets are Decimal so they can hold partial counts; units are always whole.
    ''' </summary>
    Structure Cantidades
        Dim unidades As Integer
        Dim cajas As Decimal
        Dim pales As Decimal
    End Structure

    Private Function RellenarOOTT() As Boolean
        Try
            'Estas son las consultas:
            Dim SQLDef As String = "Def"
            Dim SQL1 As String = ""
            Dim SQL1_Grp As String = ""

            'Switch H/V:
            If SplitC.Horizontal Then
                ' SQLDef ends up as the layout name, e.g. "Def_H_OT_FE_ART", so each split
                ' orientation keeps its own grid layout.
                SQLDef &= "_H"
            Else
                SQLDef &= "_V"
            End If

            ' Each plain column is copied into the GROUP BY list before the aggregates are added,
            ' so only non-aggregated columns are grouped.
            SQL1 &= ",OPT.OrdenTrabajo" : SQL1_Grp = SQL1
            SQLDef &= "_OT"

            SQL1 &= ",OPT.FechaEntrega"
            SQL1_Grp = SQL1
            SQLDef &= "_FE"

            SQL1 &= ",OPT.CodArticulo,A.Nombre"
            SQL1_Grp = SQL1
            SQLDef &= "_ART"

            ' NULLIF turns a zero rate into NULL, so those rows are skipped by SUM instead of
            ' dividing by zero; e.g. 500 kg at 25 kg/min gives 20 minutes.
            SQL1 &= ",CAST(SUM(OPT.Peso_kg/NULLIF(OPT.kg_Minuto,0)) AS INT) Minutos"
            SQL1 &= ",SUM(OPT.Pales) Pales,SUM(OPT.PalesProd) PalesProd"
            SQL1 &= ",SUM(OPT.Cajas) Cajas,SUM(OPT.CajasProd) CajasProd"
            SQL1 &= ",SUM(OPT.Unidades) Unidades,SUM(OPT.UnidadesProd) UnidadesProd"
            SQL1 &= ",SUM(OPT.Unidades-OPT.UnidadesProd) UdPtes"
            SQL1 &= ",SUM(OPT.Peso_kg) Peso_kg"
            SQL1 &= ",OT.Estado Estado_OT" : SQL1_Grp &= ",OT.Estado"

            ' Removes the leading comma that every appended column brings.
            SQL1 = SQL1.Substring(1)
            If SQL1_Grp <> "" Then SQL1_Grp = SQL1_Grp.Substring(1)

            Dim SQL As String = "Select " & SQL1
            SQL &= " FROM P_OrdenProdPT OPT WITH(NOLOCK)"
            SQL &= " JOIN Articulos A WITH(NOLOCK) On A.COD_ARTICULO=OPT.CodArticulo"
            SQL &= " JOIN P_OrdenTrabajo OT WITH(NOLOCK) ON OT.OrdenTrabajo=OPT.OrdenTrabajo"
            SQL &= " LEFT JOIN TB_PEDIDOS C WITH(NOLOCK) On C.COD_PEDIDO=OPT.CodPedido"
            SQL &= " WHERE OPT.OrdenProd=" & _StrP.Db.ToSql(_OP)
            SQL &= " And OPT.LineaProduccion=" & _StrP.Db.ToSql(_LineaProd_Plan)

            If SQL1_Grp <> "" Then SQL &= " GROUP BY " & SQL1_Grp

            ' The grid manager is created once; later refreshes reuse it with the new query.
            If _gridOOTT Is Nothing Then _gridOOTT = New XtraGridManager(GridOts, _StrP.Db, "Encajado_OOTT", SQLDef)

            If _gridOOTT.RellenaLista("Encajado_OOTT", SQLDef, SQL) Then
                RellenarOOTT = True
            Else
                RellenarOOTT = False
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            RellenarOOTT = False
        End Try

    End Function

    Private Function RellenaLotes() As Boolean
        Try
            'GRID LOTES:
            If _StrGridLotes Is Nothing Then _StrGridLotes = New XtraGridManager(GridTestigos, _StrP.core.db, "EncajadoLotesTestigos")

            'En LOTE limpiaremos los encolados:
            If _StrGridEncolados IsNot Nothing Then _StrGridEncolados.VaciarLista()

            Dim AliasL As String = _StrP.Core.Empresa.Produccion.Lotes.AliasTabla(True)
            Dim AliasLotes As String = _StrP.Core.Empresa.Produccion.Lotes.AliasTabla(False)

            '=======================================================
            ' LOTES PRODUCCIÓN
            '-------------------------------------------------------
            Dim SQL As String = "SELECT " & AliasL & "* FROM " & _StrP.Core.Empresa.Produccion.Lotes.Tabla & " " & AliasLotes
            SQL &= " WHERE LineaProduccion=" & _LineaProd_Plan.SQL_EntreComillas("'")
            ' Only today's lots are shown, compared by date so the time of creation does not
            ' matter.
            SQL &= " AND CAST(Fecha AS DATE)=CAST(GETDATE() AS DATE)"
            SQL &= " ORDER BY FechaCrea"

            RellenaLotes = _StrGridLotes.RellenaLista(SQL)
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            RellenaLotes = False
        End Try
    End Function

    Private Function RellenaEncolados() As Boolean
        Try
            ' With no lots grid yet there is nothing to show, which counts as success.
            If _StrGridLotes Is Nothing Then
                RellenaEncolados = True
                Exit Function
            End If

            'Grid Encolados:
            If _StrGridEncolados Is Nothing Then _StrGridEncolados = New XtraGridManager(GridEncolados, _StrP.Core.Db, "EncajadoEncolados")

            'Sacar el codLote de la fila
            Dim Fila As DataRow = _StrGridLotes.FilaActual()

            If Fila Is Nothing Then
                RellenaEncolados = _StrGridEncolados.VaciarLista()
                Exit Function
            End If

            Dim idLote As Integer = _StrP.Core.Db.GetValue_int(Fila(0))

            ' A row without a lot id empties the glued grid instead of querying for lot 0.
            If idLote = 0 Then
                RellenaEncolados = _StrGridEncolados.VaciarLista()
                Exit Function
            End If

            Dim AliasL As String = _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.AliasTabla(True)
            Dim AliasEnc As String = _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.AliasTabla(False)

            '=======================================================
            ' LOTES ENCOLADOS
            '-------------------------------------------------------
            Dim SQL As String = "SELECT " & AliasL & "* FROM " & _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.Tabla & " " & AliasEnc
            SQL &= " WHERE IdLote=" & idLote.ToString
            SQL &= " ORDER BY FechaCrea"

            RellenaEncolados = _StrGridEncolados.RellenaLista(SQL)
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            RellenaEncolados = False
        End Try
    End Function

    Private Function RellenaDetalle() As Boolean
        Try
            If _gridDetalle Is Nothing Then
                _gridDetalle = New XtraGridManager(GridPalets, _StrP.Core.Db, "EncajadoDet")
            End If

            'Averiguamos la parte:
            Dim FilaOOTT As DataRow = _gridOOTT.FilaActual

            If FilaOOTT IsNot Nothing Then
                Dim OT As String = FilaOOTT(0).ToString

                If OT <> "" Then
                    Dim SQL1 As String = "E.Id,E.Cod_Palet Pale,E.Fecha_Prod FechaProduccion,E.Num_Bultos Cajas,E.Cont_ET Unidades"
                    SQL1 &= ",E.Cod_Articulo CodArticulo,A.Nombre"

                    ' NULLIF leaves the net weight NULL for an unweighed pallet instead of showing
                    ' the tare as a negative weight.
                    SQL1 &= ",E.Tara,E.Peso_Bruto,NULLIF(E.Peso_bruto,0)-E.Tara PesoNeto"
                    SQL1 &= ",E.LineaProduccion"

                    SQL1 &= ",C.Cod_Pedido,C.COD_TERCERO Cliente,C.Nombre_Tercero NombreCliente"
                    SQL1 &= ",C.COD_CENTRO Plataforma,C.nombre_Centro NombrePlataforma"

                    Dim SQL As String = "SELECT " & SQL1
                    SQL &= " FROM ELEM_RECEPCION E WITH(NOLOCK)"
                    SQL &= " JOIN Articulos A WITH(NOLOCK) On A.COD_ARTICULO=E.Cod_Articulo"
                    SQL &= " LEFT JOIN TB_PEDIDOS C WITH(NOLOCK) On C.COD_PEDIDO=E.Cod_Pedido_Venta"
                    SQL &= " WHERE E.ParteOrigen=" & _StrP.Db.ToSql(_OP)
                    ' The pallets are filtered by the real line, while the work orders above use
                    ' the planned line.
                    SQL &= " AND E.LineaProduccion=" & _StrP.Db.ToSql(LineaProd_Real)
                    SQL &= " AND E.ParteDestino=" & _StrP.Db.ToSql(OT)
                    SQL &= " ORDER BY E.FECHA_PROD"

                    If _gridDetalle.RellenaLista("EncajadoDet", "Def", SQL) Then
                        RellenaDetalle = True
                    Else
                        RellenaDetalle = False
                    End If
                Else
                    RellenaDetalle = _gridDetalle.VaciarLista()
                End If
            Else
                RellenaDetalle = _gridDetalle.VaciarLista()
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            RellenaDetalle = False
        End Try
    End Function

    Private Function ComprobarControlesDesactivados(palet As String) As Boolean
        Try
            ' With the finish button visible the robot controls are already active, so no lookup
            ' is needed.
            If BFinalizarRobot.Visible Then
                ComprobarControlesDesactivados = True
                Exit Function
            End If

            Dim SQL As String = "SELECT OpOrigen,OtOrigen FROM ELEM_RECEPCION WITH(NOLOCK) WHERE COD_PALET=" & _StrP.Db.ToSql(palet)
            Dim Dr As DataRow = _StrP.Core.Db.GetDataRow(SQL)

            If Dr IsNot Nothing Then
                ' Replaces the selected OP and OT with those of the pallet's origin before the OT
                ' is shown.
                _OP = Dr(0).ToString
                _OT = Dr(1).ToString

                'Activamos controles y mostramos la OT del palet que piden borrar:
                RellenarOT(_OT)
                PermitirDatosRobot(True)
                ComprobarControlesDesactivados = True
            Else
                ComprobarControlesDesactivados = False
            End If

            Exit Function
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            ComprobarControlesDesactivados = False
        End Try
    End Function

    Private Function FinalizarPaletStr(palet As String, cajasReales As Integer, Optional confirmarCajas As Boolean = False) As Boolean
        Try
            ' The robot and STR pallet state is cleared before any check, so even an early return
            ' leaves no pallet shown as in progress.
            _ultimoLote = String.Empty
            LPaletRobot.Text = String.Empty
            LPaletRobot2.Text = String.Empty
            _cajasPreparar = 0
            _udsPreparar = 0

            LPaletStr.Text = ""

            ' Zero means "use the robot's count"; if the PLC read fails the error is ignored and
            ' the count stays 0, which later skips the label.
            If cajasReales = 0 Then
                'Para acabar el palet, metemos las cajas reales:
                If _plc IsNot Nothing Then
                    Try
                        cajasReales = _plc.CajasPaletActual
                    Catch ex As Exception

                    End Try
                End If
            End If

            Dim cajasPrev = 0
            Dim udsPrev = 0
            Dim udsReales = 0
            Dim dtElem As DataTable = Nothing
            Dim idPaleUnico = _StrP.Core.Empresa.ProduccionElementos.IdDadoPale(palet, , , dtElem)

            If idPaleUnico = "" Then
                RegistrarLog("PALET NO ENCONTRADO:" & palet, True, True)
                _StrP.Core.Utilidades.W_Ko("Palet no encontrado: " & palet)
                Return False
            Else
                Dim DrM = _StrP.Core.Empresa.ProduccionElementos.GetRow_1D(idPaleUnico)
                Dim regElem = DrM?.GetValues("NumCajas,NumUnidades")
                cajasPrev += _StrP.Core.Db.GetValue_int(regElem(0))
                udsPrev += _StrP.Core.Db.GetValue_int(regElem(1))
            End If

            Dim elementosPalet As Integer = dtElem.Rows.Count

            If confirmarCajas Then
                'El usuario puede modificar las cajas reales del palet en el robot:
                If PreguntarCajasUnidades(cajasReales, udsReales) Then
                    'Lo gestiona el método.
                Else
                    FinalizarPaletStr = False
                    Exit Function
                End If
            End If

            'En las cajas!!! si son las mismas que las programadas... las uds serán las mismas, sino las recalculamos:
            If cajasReales = cajasPrev Then
                udsReales = udsPrev
            Else
                udsReales = _articulo.udCaja * cajasReales
                'Trazas:
                RegistrarLog("CAJAS PREVISTAS:" & cajasPrev & "   CAJAS ROBOT:" & cajasReales & "  ¡UNIDADES RECALCULADAS!=" & udsReales, True, False)

                'Si son bajitos y hay más de una receta... cambiamos el CodPalet al del etiquetado manual:
                ActualizarCodPaletBajitosParaQueSeaEtiquetadoManual(palet, cajasReales, dtElem)
            End If

            'A. SACAR LOS LOTES QUE HAY EN LA LISTA
            Dim arrLotes() As String = Nothing, arrCajas() As Integer = Nothing, arrUnidades() As Integer = Nothing

            'A.1. Si no hay lotes, mostramos el código de palet:
            If ListLotesPalet.Items.Count = 0 Then
                ' With no lots listed, one entry keeps the current lot and carries all boxes and
                ' units, so the single-element path can apply.
                ReDim Preserve arrLotes(0)
                ReDim Preserve arrCajas(0)
                ReDim Preserve arrUnidades(0)

                arrLotes(0) = "{MantenerLote}"
                arrCajas(0) = cajasReales
                arrUnidades(0) = udsReales
            Else
                'Hay lotes, repartimos:
                Dim trazaLote As String = String.Empty
                ' Fills the three arrays in parallel, one position per lot with boxes; later code relies on
                ' them having the same length.
                _StrP.Core.Empresa.Produccion.Lotes.LotesUI.CalcularArrayLotes(ListLotesPalet, cajasReales, udsReales, arrLotes, arrCajas, arrUnidades, _articulo.udCaja, trazaLote)

                If Not String.IsNullOrWhiteSpace(trazaLote) Then RegistrarLog(trazaLote, True, False)
            End If

            'B. PONER CODLOTE EN LOS ELEMS:
            If arrLotes.Length = 1 And cajasPrev = cajasReales Then
                'Actualizamos el palet para que ya deje de estar bloqueado, ya que al sacar etiqueta no se hace con 'EtiquetadoManual'!
                If _StrP.Core.Empresa.ProduccionElementos.Actualizar({idPaleUnico}, {"UsuBloqueo"}, {"NULL"}) Then
                    RegistrarLog($"Desbloqueamos el palet en la posición del Robot para el ID: {idPaleUnico}", True, False)
                End If
            Else
                'ASOCIAMOS ELEMENTOS A LOTES (CREANDO NUEVOS ELEMENTOS SI ES NECESARIO):
                'Al asociar debemos:
                '  1. Recalcular el peso BRUTO (la tara y la mat.prima no debe variar) 
                '  2. Quitar el precinto (Limpiar campo)
                '  3. Cambiar el estado (al que venga en funcion de la ruta y ponerle el nº de Skulote/Palet)
                '     Se debe dejar el estado de producción a 125 si termina el palet de producir o a 50.1 en caso de ser parcial el pale (SI PESO OK).
                '     Se debe dejar el codPaletStr por el únco de ese palet unidad de producción (que de momento tiene un solo palet por elemento).

                Dim dFecha As Date
                ' The packing date is only used for the new partial elements; an invalid date
                ' warns and falls back to the current time.
                If IsDate(TFechaEnvase.Text) Then
                    dFecha = TFechaEnvase.Text
                Else
                    MsgBox("Fecha de envasado incorrecta")
                    dFecha = Now
                End If

                For i = 0 To arrLotes.Length - 1
                    Dim cajasTara = arrCajas(i) * _articulo.taraCaja
                    Dim udsTara = arrUnidades(i) * _articulo.taraUd
                    ' Si es el primero meteremos tambien la tara del palet y demas movs se kedan sin tara palet:
                    Dim taraPale As Decimal
                    ' The pallet tare goes only on the first element, so a pallet split across
                    ' lots does not count it more than once.
                    If i = 0 Then taraPale = _articulo.taraPale Else taraPale = 0

                    ' Example: taraPale 20 + 30 boxes x 0.5 + 360 units x 0.01 = 38.60, rounded to
                    ' two decimals before it is stored.
                    Dim tara As Decimal = Format(taraPale + cajasTara + udsTara, "0.00")

                    ' The first lot reuses the existing pallet record and also clears UsuBloqueo;
                    ' every other lot gets a new partial record tied to this pallet code.
                    If i = 0 Then
                        'Actualizamos el actual palet con los datos que se han etiquetado en las cajas y las unidades finales: (tb recalcularemos las taras y el peso bruto)
                        'Solo asignamos las cajas y las uds al primer elemento de ese palet bloqueado, en los siguientes, se completará su cajas y uds al dividir el elemento si hay mas de 1 lote o al asociar a su lote:
                        If _StrP.Core.Empresa.ProduccionElementos.Actualizar({idPaleUnico},
                                                                         {"NUM_BULTOS", "NumCajas", "CONT_ET", "NumUnidades", "TaraCajas", "TaraUnidades", "TARA", "TaraOrigen", "TaraDestino", "PESO_BRUTO", "FECHA_PROD", "UsuBloqueo"},
                                                                         {arrCajas(i), arrCajas(i), arrUnidades(i), arrUnidades(i), cajasTara, udsTara, tara, tara, tara, tara + CDec(_producto.CalculaPesoNeto(_articulo, arrUnidades(i))), Now, "NULL"}) Then

                        End If
                    Else
                        'Creamos un nuevo elemento para asociarlo a su lote:
                        Dim codPalet As String = _producto.GrabarRegistroPaletParcialCYE(palet, LineaProd_Real, dFecha, _expedicion, _articulo, 0, arrCajas(i), arrUnidades(i), _OP, _OT, arrLotes(i), DimeUbicacion, True)
                    End If
                Next
            End If

            'C. SACAR ETIQUETA DEL ELEMENTO O DEL PALET EN FUNCION DEL NUMERO DE ELEMENTOS EN EL PALET (Como hacemos en WCS):
            If cajasReales > 0 Then
                'Si hay mas de 1 elemento en el palet (porque habian varios lotes facturables) entonces etiquetaremos el palet entero. Sino el elemento con lote desglosado.
                Dim idEtiquetar As String = idPaleUnico
                Dim tipoEtiq As String = "ID"

                ' Several lots mean several elements, so the whole pallet is labelled; with one
                ' lot the element id is labelled.
                If arrLotes.Length > 1 Then
                    idEtiquetar = palet
                    tipoEtiq = "PALET"
                End If

                RegistrarLog($"Generando etiqueta {tipoEtiq}:{idEtiquetar}", True, False)

                ' The label always carries the pallet totals, not the quantities of a single lot.
                Dim SacarEtiqueta As Boolean = _producto.EtiquetarPaletCYE(idEtiquetar, _expedicion, _articulo, cajasReales, udsReales, _OP, _OT, palet)
                If SacarEtiqueta Then
                    RegistrarLog("Etiqueta OK", True, False)
                End If
            Else
                _StrP.Core.Utilidades.W_Ok("No sacamos etiqueta cuando hay 0 cajas", 0)
            End If

            ' The order and the work order count the boxes and units the pallet ends with, not the queued ones.
            _Pale_prod.cajas = cajasReales : _Pale_prod.unidades = udsReales
            ' The lot list is read above, so it must only be cleared after the split and the
            ' refresh have been done.
            PermitirDatosRobot(False)
            CambiarCantidades()

            'Volvemos a refrescar:
            RellenarOT(_OT)

            'Quitamos los lotes y el peso por lote
            ListLotesPalet.Items.Clear()

            FinalizarPaletStr = True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            FinalizarPaletStr = False
        End Try
    End Function

    ''' <summary>
    ''' Si es una PP de un palet bajito (calidad) asignamos nuevo CodPalet de N+1, porque se bloqueó en CYE con el N y al finalizar no
    ''' coincide con ese, se bloquea, y no se elimina nunca.
    ''' </summary>
    ''' <param name="palet"></param>
    ''' <param name="cajasReales"></param>
    ''' <param name="dtElem"></param>
    ''' <returns></returns>
    Private Function ActualizarCodPaletBajitosParaQueSeaEtiquetadoManual(ByRef palet As String, cajasReales As Integer, dtElem As DataTable) As Boolean
        If String.IsNullOrWhiteSpace(palet) Then Return False

        ' The last character is read as the recipe revision: "0" needs no change, "1" is a short
        ' pallet, and anything else is refused with an alert.
        Dim revisionOrigen As String = palet.Substring(palet.Length - 1)

        If revisionOrigen = "0" Then Return True
        If revisionOrigen <> "1" Then
            DxFW.Alerts.Show("Palet bajito", $"Receta incorrecta:{revisionOrigen}")
            Return False
        End If

        'Es un palet bajito:
        Dim esManual As Boolean = _StrP.Core.Empresa.ProduccionElementos.EnfardadoSacarEtiquetaManual(_articulo.codArticulo, cajasReales)
        If Not esManual Then Return True

        'Si es manual hay que cambiar el codigo palet al nuevo palet ya que no es talon y por tanto no se pintó ninguna etiqueta:
        Dim codPaleOri As String = palet
        ' Only the last character changes, so a code ending "...41" becomes "...40", and the rest
        ' of the code is kept.
        palet = palet.Substring(0, palet.Length - 1) & "0"

        ' Dr(0) is taken as the element code; every element on the pallet gets the new COD_PALET
        ' and PartidaT, so the log lines repeat once per element.
        For Each Dr As DataRow In dtElem.Rows
            Dim codElem As String = Dr(0).ToString

            If _StrP.Core.Empresa.ProduccionElementos.Actualizar({codElem},
                                                                         {"COD_PALET", "PartidaT"},
                                                                         {palet, palet}) Then
                RegistrarLog("--> Cajas finales:" & cajasReales, True, False)
                RegistrarLog("CAMBIAMOS A PALET DE ETIQUETADO MANUAL: Antes:" & codPaleOri & " --> Ahora:" & palet, True, False)
            End If
        Next

        Return True
    End Function

    Private Function ForzarFinalizarPaletRobot() As Boolean
        Dim palet As String = ""
        Try
            Dim cambiarPalet As String = ""
            Dim paletStrFinalizado As Boolean = False

            'Sin linea de robot, no podemos finalizar el robot:
            If _lineaRobotPaletizado = 0 Then Exit Function

            If LPaletRobot.Text <> "" Or LPaletStr.Text <> "" Then
                'Tendremos 3 pliegues o estados:
                '  - Palet sólo en Robot, hay que cancelar
                '  - Palet sólo en STR, hay que finalizar
                '  - Palet en STR y en Robot... hay que finalizar!!!
                'El EstadoRobot nos indicará lo que es correcto o no dependiendo de la situación:
                palet = LPaletRobot.Text

                Dim paletRobot = _plc.PaletActual

                If palet = "" Then
                    palet = paletRobot
                End If

                RegistrarLog($"Forzando finalización de PALET {palet}", True, True)

                If LPaletStr.Text = palet Then

                    ' If the user answers No, no action is set and the method ends returning
                    ' False.
                    If MsgBox($"¿Desea finalizar el palet {LPaletStr.Text}?",
                       MsgBoxStyle.YesNo) = vbYes Then
                        cambiarPalet = "F"
                    End If
                Else
                    If LPaletStr.Text = "" Then
                        'Error de palet STR... hay que cambiar las cajas a las que tiene el Robot
                        'El CodPalet en el WCS (MAPEO) es el IdUnico que se actualiza al viajar a Transformación la primera vez
                        RegistrarLog($"NO HAY PALET EN STR Y SI HAY PALET EN EL ROBOT: {LPaletRobot.Text}", True, True)
                        cambiarPalet = "C"
                    Else
                        'Errores grandes... revisar:
                        RegistrarLog($"NO COINCIDEN LOS PALETS DE STR ({LPaletStr.Text}) Y DEL ROBOT ({LPaletRobot.Text})", True, True)
                        MsgBox("No coinciden los códigos del palet STR y del palet del ROBOT..." & vbCrLf & "Se finalizará el palet en STR y se cancelerá el palet del robot." & vbCrLf & "Por favor, revise la etiqueta!!!")
                        _cajasPreparar = 0 : _udsPreparar = 0
                        ' On a mismatch the STR pallet is finished first, asking for the boxes,
                        ' and then the robot pallet is cancelled below.
                        FinalizarPaletStr(palet, 0, True)
                        paletStrFinalizado = True
                        cambiarPalet = "C"
                    End If
                End If

                If cambiarPalet <> "" Then
                    'Solo cuando podemos cambiar el palet:
                    If _plc.EstadoRobot = AppPLCsToSTR.__Paletizador.Estados.Apagado Then
                        If paletStrFinalizado Then Return True
                        If MsgBox("El robot está apagado... no se puede lanzar la acción de finalizar al robot" & vbCrLf & "¿Desea finalizar el palet en STR?", MsgBoxStyle.YesNo) = vbYes Then
                            Return FinalizarPaletStr(palet, 0, True)
                        Else
                            Return False
                        End If
                    ElseIf _plc.EstadoRobot = AppPLCsToSTR.__Paletizador.Estados.Fallo Then
                        RegistrarLog($"EL ROBOT ESTÁ EN FALLO ANTES DE FINALIZAR:{palet}", True, True)
                        MsgBox("El robot está en fallo... la orden de finalizar palet puede fallar... COMPRUEBE LOS DATOS.")
                        cambiarPalet = "C" 'Acción de Cancelar palet.
                    End If

                    If cambiarPalet = "F" Then
                        RegistrarLog($"FORZAR FINALIZAR PALET:{palet}", True, False)
                        ' This path only tells the robot to finish; the STR pallet is not finished
                        ' here.
                        Return _plc.FinalizarPalet(palet)
                    ElseIf cambiarPalet = "C" Then
                        RegistrarLog($"FORZAR CANCELAR PALET:{palet}", True, False)
                        ' The pending quantities are cleared before cancelling, so nothing is
                        ' prepared for the cancelled pallet.
                        _cajasPreparar = 0 : _udsPreparar = 0
                        If _plc.CancelarPalet(palet) Then
                            RegistrarLog($"PALET CANCELADO EN ROBOT:{palet}", True, False)
                            If Not paletStrFinalizado Then FinalizarPaletStr(palet, 0, True) 'Cancela el palet del robot.
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If
                End If
            End If

            Return False
        Catch ex As Exception
            RegistrarLog($"ERROR NO PREVISTO FORZANDO FIN DE PALET:{palet}", True, True)
            SW.Util.MostrarError(ex)
            Return False
        Finally
            ' Runs on every exit, including the early return when there is no robot line, so the
            ' OT grid is always refreshed.
            RellenarOT(_OT)
        End Try
    End Function

    Private Function ColocaCantidadesLote() As Boolean
        Try
            'STR 3.0:
            '1. M.P.:
            Dim lote As String = TLote.Text.Trim
            ' Raw material is what entered Transformacion under this lot in the last day; finished
            ' product below is what left it.
            Dim SQL As String = "SELECT SUM(PESO_BRUTO-TARA) FROM ELEM_RECEPCION WITH(NOLOCK) WHERE DESTINO='Transformacion' AND Lote2Destino=" & lote.SQL_EntreComillas("'") & " AND FECHA_ENTRADA>=GETDATE()-1"
            LkgMP.Text = "M.P.: " & Format(_StrP.Core.Db.GetQueryValue_s(SQL).A_Double, _StrP.Core.WeightFormat)

            '2. P.T.:
            SQL = "SELECT SUM(PESO_BRUTO-TARA) FROM ELEM_RECEPCION WITH(NOLOCK) WHERE origen='Transformacion' AND Lote2origen=" & lote.SQL_EntreComillas("'") & " AND FECHA_prod>=GETDATE()-1"
            LkgPT.Text = "P.T.: " & Format(_StrP.Core.Db.GetQueryValue_s(SQL).A_Double, _StrP.Core.WeightFormat)

            ColocaCantidadesLote = True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            ColocaCantidadesLote = False
        End Try
    End Function

    Private Function ColocarUltimoEncoladoSTR() As Boolean
        Try
            'Si articulo del Robot = Articulo del ultimo encolado --> Colocamos la cantidad restante y encola:
            Dim SQL As String = "SELECT TOP 1 IdEncolado FROM P_LotesEncolados WITH(NOLOCK)" &
                " WHERE CAST(FechaCrea AS DATE)>=CAST(GETDATE() AS DATE) AND FechaAnulacion IS NULL" &
                " AND LineaProdFinal=" & LineaProd_Real.SQL_EntreComillas("'") &
                " ORDER BY FechaCrea DESC"

            ' Takes the newest glued batch created today on the real line that has not been
            ' cancelled; 0 means there is none.
            Dim uc As Integer = _StrP.Core.Db.GetQueryValue_s(SQL).A_Integer

            If uc = 0 Then
                SW.Util.DarMensaje("No hay lotes encolados")
                Return False
            Else
                'Vemos si el último lote es del articulo del robot:
                Dim codArtUltEnc As String = _StrP.Core.Empresa.Produccion.Lotes.LotesEncolados.ValorCampo_s(uc, "CodArticulo")

                ' The remaining quantity is only placed when the last glued batch is for the
                ' article on the robot.
                If _articulo.codArticulo = codArtUltEnc Then
                    Return ColocaEncolado(uc)
                Else
                    SW.Util.DarMensaje("Articulo actual:" & _articulo.codArticulo & vbCrLf & "Ultimo enc.:" & codArtUltEnc)
                    Return False
                End If
            End If
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function

    Private Function DameEquivalencia(empresa As String, codArtOri As String) As String
        'Independientemente de la empresa donde nació el artículo el sistema sólo almacena los artículos generados en la misma empresa o sus equivalentes en las otras.
        'La ÚNICA equivalencia almacena: CodArtEmpresaOriginal  <-> CodArtDeLaEmpresaActual
        If Not (String.IsNullOrWhiteSpace(empresa) And String.IsNullOrWhiteSpace(codArtOri)) Then
            'Buscamos el codigo primigeneo del articulo original (del que se creó la OFV):
            Return _StrP.Core.Conexion.Equivalencias.DimeEquivalenciaInversa("Articulos", empresa, codArtOri)
        Else
            Return ""
        End If
    End Function

    Private Function PulsarCerrar() As Boolean
        Try
            Me.Close()
            Return True
        Catch ex As Exception
            SW.Util.MostrarError(ex)
            Return False
        End Try
    End Function

    Public Function RegistrarLog(texto As String, esRespuesta As Boolean, esError As Boolean) As Boolean
        Try
            Dim info As String
            ' "<- " marks a response and "-> " an outgoing entry; "*ERR:" and " OK :" have the
            ' same width so the log columns line up.
            If esRespuesta Then info = "<- " Else info = "-> "
            info &= Format(Now, "G") & " "
            If esError Then info &= "*ERR:" Else info &= " OK :"

            texto = vbCrLf & info & texto

            ' Any logging error is swallowed and returns False, so logging never throws into the
            ' calling process.
            Return _StrP.Core.Utilidades.RegistrarLog("Encajado", texto, , LLog)
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
