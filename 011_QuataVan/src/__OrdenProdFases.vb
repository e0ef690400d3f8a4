' Manages production-order phase records in P_OrdenProdFases on top of the generic master base
' class, and builds them with their raw-material (MP) and finished-product (PT) lines from a
' template. Deleting phases, whether by condition or by key, first deletes their MP lines and
' passes the matching PT lines to the orders object for re-coding, and only then runs the base
' deletion. GeneraFases walks the template phases in order. For each phase it gathers carcass,
' origin, animal-type and lot data from dialogs, declares the lot through Core.SGI, updates the
' order, and then writes the phase row and its scaled MP and PT lines. Every collaborating object
' is reached through the __QuataVan instance given to the constructor.
Imports SL.Datos
Imports StrExtensiones

Public Class __OrdenProdFases
    Inherits StrMaestroDX.__Maestro
    ''' <summary>
    ''' Shared access point to the collaborating objects (order MP and PT lines, orders, templates,
    ''' core company data) that every method here uses.
    ''' </summary>
    Dim _StrP As __QuataVan
    Public Sub New(ByVal StrP_ As __QuataVan)
        ' The key is the composite OrdenProd,Plantilla,Fase; the data dictionary also names the
        ' audit, annulment and Observaciones fields.
        MyBase.New(StrP_.cnxE, "OrdenProdFases", StrMaestroDX.__Maestro.Crear_DD("P_OrdenProdFases", "OPF", "", "OrdenProd,Plantilla,Fase", "Nombre", "UsuarioCrea", "FechaCrea", "UsuarioModifica", "FechaModifica", "UsuarioAnulacion", "FechaAnulacion", "Observaciones", True, 15), "Fases")
        _StrP = StrP_
        ' Sets ORDEN as the ordering column used by the base class.
        Me.CampoOrden = "ORDEN"
    End Sub

    ''' <summary>
    ''' The same condition text is applied to the MP table and to P_OrdenProdPT, so it may only use
    ''' columns those tables share with the phase table, such as OrdenProd, Plantilla and Fase.
    ''' </summary>
    Public Overrides Function Borrar_C(ByVal CondicionUnica As String) As Boolean
        ' Raw-material lines are removed first, before the phase row itself.
        _StrP.OrdenProdMp.Borrar_C(CondicionUnica)
        'Si existe la fase PT
        Dim DT As DataTable
        ' PT lines are not deleted here; each matching row is handed to CambiarCodigoDeOP with a
        ' placeholder code.
        DT = _DB.DataTable("SELECT * FROM P_OrdenProdPT WHERE " & CondicionUnica, Nothing, "Table", False)
        If DT Is Nothing OrElse DT.Rows.Count = 0 Then
        Else
            For Each Dr As DataRow In DT.Rows
                Dim Plan_Orden As String
                'Si planificada
                Plan_Orden = "PTE"
                ' The placeholder is "PTE" alone, or "PTE-" followed by the delivery date in
                ' yyMMdd form when FechaEntrega is a valid date.
                If IsDate(Dr.Item("FechaEntrega")) Then Plan_Orden &= "-" & Format(Dr.Item("FechaEntrega"), "yyMMdd")
                _StrP.OrdenesProd.CambiarCodigoDeOP(Dr, Plan_Orden)
            Next
        End If
        ' The result is that of the base deletion; the MP deletion and the PT re-coding above are
        ' not undone if it fails.
        If MyBase.Borrar_C(CondicionUnica) Then
            Return True
        Else
            Return False
        End If
    End Function
    'Borra toda la produccion
    Public Overrides Function Borrar(ByVal Codigo As String) As Boolean
        ' VCad works on the copy TT, so Codigo is left as it was for Condicion and for the base
        ' Borrar.
        Dim TT As String = Codigo
        Dim Fase As String = VCad(TT, ",")
        Dim PP As String = VCad(TT, ",")
        ' Dependants are handled as in Borrar_C, with the condition built from the key by
        ' Condicion.
        _StrP.OrdenProdMp.Borrar_C(Condicion(Codigo, False))
        'Si existe la fase PT
        Dim DT As DataTable
        DT = _DB.DataTable("SELECT * FROM P_OrdenProdPT WHERE " & Condicion(Codigo, False), Nothing, "Table", False)
        If DT Is Nothing OrElse DT.Rows.Count = 0 Then
        Else
            For Each Dr As DataRow In DT.Rows
                Dim Plan_Orden As String
                'Si planificada
                Plan_Orden = "PTE"
                If IsDate(Dr.Item("FechaEntrega")) Then Plan_Orden &= "-" & Format(Dr.Item("FechaEntrega"), "yyMMdd")
                _StrP.OrdenesProd.CambiarCodigoDeOP(Dr, Plan_Orden)
            Next
        End If

        ' AsignarOrden is called only after a successful base deletion, with the two values read
        ' from the key joined in the reverse of the order they were read.
        If MyBase.Borrar(Codigo) Then
            AsignarOrden(PP & ", " & Fase, "")
            Return True
        Else
            Return False
        End If
    End Function

    '20161006 Metemos el tipo de animLAL
    Public Function GeneraFases(ByVal OrdenProd As String, ByVal Plantilla As String) As Boolean
        ' Returns False if the order is missing, if it has no valid Fecha, or whenever the user
        ' cancels a prompt; otherwise returns True, including when the template yields no phases.
        ' Rows already inserted for earlier phases stay in place if a later phase is cancelled.
        Dim DRO As DataRow = _StrP.OrdenesProd.DataRow(OrdenProd)
        If DRO Is Nothing Then
            MsgBox("No se encuentra la orden: " & OrdenProd)
            Return False
        End If
        ' The production date drives the generated lot code and is passed as the lot date in the
        ' SGI declarations.
        Dim FechaPrOp As Date
        If IsDate(DRO("Fecha")) Then
            FechaPrOp = CDate(DRO("Fecha"))
        Else
            MsgBox("La orden " & OrdenProd & " no tiene indicada la fecha de producción")
            Return False
        End If
        ' A halal order allows halal PT articles and marks its SGI declarations with HALAL.
        Dim Halal As Boolean = _DB.A_Boolean(DRO("Halal"))
        'Traemos las fases posibles para dicha orden y plantilla
        Dim WP As String = "Plantilla=" & _DB.SQL.PonComillas(Plantilla)
        Dim DTPF As DataTable
        Dim LoteProv As String()
        Dim FechaLote As String()

        ' Template phases come in their Orden sequence, and each one runs the whole prompt, lot
        ' and insert cycle below.
        DTPF = _StrP.PlantillaFases.DT(True, "*", WP, "Orden")
        If Not DTPF Is Nothing Then
            For Each DrPF As DataRow In DTPF.Rows
                Dim Fase As String = DrPF("Fase").ToString
                Dim FechaS As String = ""
                Dim Pais As String = ""
                Dim Crianza As String = ""
                Dim MatAde As String = ""
                Dim NRSsac As String = ""
                Dim Familia_Plan As String = ""
                Dim TipoAd As String = ""
                Dim LoteS As String = ""
                ' Per-phase reset, so lots and carcass data from an earlier phase never carry
                ' over.
                LoteProv = Nothing
                FechaLote = Nothing
                Dim CoefCanal As Double = 0

                'Verificamos canales
                If _StrP.Core.Sistema.Empresa.EsECM Then
                    Dim FS As New FSeleccionCanalesSGI(_StrP, Format(Now, "d"), "")
                    If FS.ShowDialog = DialogResult.OK Then
                        If FS.seleccion Is Nothing Then
                            If MsgBox("No se han seleccionado canales. ¿Desea cancelar?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Return False
                        Else
                            ' The coefficient is the number of selected carcasses, doubled unless
                            ' the template is CANAL in any case. Example: 3 carcasses give 3 with
                            ' template canal and 6 with any other template.
                            CoefCanal = FS.seleccion.Rows.Count
                            If Plantilla.ToUpper = "CANAL" Then
                            Else
                                CoefCanal = CoefCanal * 2
                            End If
                            If CoefCanal > 0 Then
                                Dim ArtAnt As String = ""
                                Dim ii As Integer = 0
                                For Each drs As DataRow In FS.seleccion.Rows
                                    ii += 1
                                    Dim _Id As Integer = Extensiones.A_Integer_O(drs("Id"))
                                    Dim _Linea As Integer = Extensiones.A_Integer_O(drs("Linea"))
                                    Try
                                        ' Links each selected carcass line to the order; a failed
                                        ' insert is only shown and the loop continues.
                                        _StrP.dbE.NuevoRegistro("MV_PartidasLinPlan", New String() {"Id", "Linea", "OrdenProd"}, New Object() {_Id, _Linea, OrdenProd}, "", Nothing)
                                    Catch ex As Exception
                                        SW.Util.MostrarError(ex, "")
                                    End Try
                                    Dim ArtCanal As String = drs("CodArticulo").ToString
                                    Dim PaisOri As String = drs("PaisOri").ToString
                                    Dim PaisCri As String = drs("PaisCri").ToString
                                    Dim FechaMat As String = drs("FechaMatanza").ToString
                                    Dim FechaOrdenMat As Integer = Extensiones.A_Integer_O(drs("OrdenMatanza"))
                                    Dim LoteSac As String = drs("LoteSacrificio").ToString
                                    ' The first carcass seeds origin, rearing country, slaughter
                                    ' date, lot, family and both lot arrays; slaughter country and
                                    ' NRS are fixed values here.
                                    If ii = 1 Then
                                        Familia_Plan = _StrP.Core.Empresa.Articulos.ValorCampo_s(ArtCanal, "FAMILIA", False)
                                        'Supongo pais es uno
                                        Pais = PaisOri
                                        Crianza = PaisCri
                                        'Supongo pais de crianza mismo
                                        MatAde = "ESP"
                                        NRSsac = "10.20735/V"
                                        FechaS = FechaMat
                                        LoteS = LoteSac
                                        LoteProv = New String() {LoteSac}
                                        FechaLote = New String() {FechaS}
                                    Else
                                        ' Later carcasses blank a shared value as soon as one
                                        ' differs, and once blank it stays blank, so a single
                                        ' mismatch forces the prompts below.
                                        If Pais <> "" Then
                                            If drs("PaisOri").ToString <> Pais Then
                                                Pais = ""
                                            End If
                                        End If
                                        If Crianza <> "" Then
                                            If drs("PaisCri").ToString <> Crianza Then
                                                Crianza = ""
                                            End If
                                        End If
                                        If FechaS <> "" Then
                                            If drs("FechaMatanza").ToString <> FechaS Then
                                                FechaS = ""
                                            End If
                                        End If
                                        ' Each new slaughter lot is appended together with its
                                        ' slaughter date, keeping LoteProv and FechaLote
                                        ' index-aligned, and it also blanks LoteS. Example: lots
                                        ' A, A, B give LoteProv {A, B} and an empty LoteS.
                                        If Array.IndexOf(LoteProv, LoteSac) < 0 Then
                                            If LoteSac <> LoteS Then
                                                LoteS = ""
                                                Dim jj As Integer = LoteProv.GetUpperBound(0)
                                                ReDim Preserve LoteProv(jj + 1)
                                                LoteProv(jj + 1) = LoteSac
                                                ReDim Preserve FechaLote(jj + 1)
                                                FechaLote(jj + 1) = FechaMat
                                            End If
                                        End If
                                        ' Family is rechecked only when the article differs from
                                        ' the previous row; a different non-empty family clears
                                        ' Familia_Plan.
                                        If ArtCanal <> ArtAnt Then
                                            If Familia_Plan <> "" Then
                                                'Verificamos si hay un cambio de familia
                                                Dim Fam_despiece As String = _StrP.Core.Empresa.Articulos.ValorCampo_s(ArtCanal, "FAMILIA", False)
                                                If Fam_despiece <> Familia_Plan AndAlso Fam_despiece <> "" Then
                                                    Familia_Plan = ""
                                                End If
                                            End If
                                        End If
                                    End If
                                    ArtAnt = ArtCanal
                                Next
                            End If
                        End If
                    End If
                End If

                ' When no carcasses were taken, the coefficient is asked for; a zero answer asks
                ' again unless the user chooses to leave the order.
                While CoefCanal = 0
                    Dim CanalDef As String = ""
                    If SW.Util.StrInputBox("Coeficiente (nº de unidades)" & vbCrLf & "PLANTILLA: " & Plantilla & vbCrLf & "FASE: " & Fase, CanalDef, True, False, "", False, False, True, False) Then CoefCanal = Extensiones.A_Double(CanalDef)
                    If CoefCanal = 0 AndAlso MsgBox("¿Desea salir de la orden?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Return False
                End While

                ' A zero template coefficient is treated as 1 so that the division below never
                ' divides by zero.
                Dim CoefFase As Double = _DB.A_Double(DrPF("Coeficiente"))
                If CoefFase = 0 Then CoefFase = 1

                ' Scale applied to all template quantities. Example: 6 carcasses and a phase
                ' coefficient of 2 give 3, so a template line of 4 units becomes 12.
                Dim CoefEscalado As Double = CoefCanal / CoefFase


                ' A family set on the template phase overrides the one taken from the carcasses.
                Dim FamiliaT As String = DrPF("Familia").ToString
                If FamiliaT <> "" Then Familia_Plan = FamiliaT
                If Familia_Plan = "" Then
                    ' The family is only asked for when neither the carcasses nor the template phase
                    ' give one and parameter OPD_PregFamilia is set.
                    If Extensiones.A_Boolean(_StrP.Core.ParametroConfiguracion("OPD_PregFamilia")) Then Familia_Plan = _StrP.Core.Empresa.Familias.WinPantallaSeleccionarCodigo("{Codigo},{Nombre}", "", False, "{OmitirAnulados}", "{CampoCodigo}", False, Nothing, "")
                End If


                ' Known country values are converted through DimeCodigoPais; blank ones are picked
                ' from a list filtered by the matching origin, rearing or slaughter flag.
                If Pais <> "" Then
                    Pais = _StrP.Core.Empresa.Paises.DimeCodigoPais(Pais, "Pais", "", "", False)
                Else
                    Pais = _StrP.Core.Empresa.Paises.WinPantallaSeleccionarCodigo("{Codigo},{Nombre}", "", False, "{OmitirAnulados} AND PaisOrigen=1", "{CampoCodigo}", False, Nothing, "")
                End If
                If Crianza <> "" Then
                    Crianza = _StrP.Core.Empresa.Paises.DimeCodigoPais(Crianza, "Pais", "", "", False)
                Else
                    Crianza = _StrP.Core.Empresa.Paises.WinPantallaSeleccionarCodigo("{Codigo},{Nombre}", "", False, "{OmitirAnulados} AND PaisCrianza=1", "{CampoCodigo}", False, Nothing, "")
                End If
                If MatAde <> "" Then
                    MatAde = _StrP.Core.Empresa.Paises.DimeCodigoPais(MatAde, "Pais", "", "", False)
                Else
                    MatAde = _StrP.Core.Empresa.Paises.WinPantallaSeleccionarCodigo("{Codigo},{Nombre}", "", False, "{OmitirAnulados} AND PaisMatanza=1", "{CampoCodigo}", False, Nothing, "")
                End If
                ' The slaughterhouse NRS is prompted for, prefilled with the current value.
                If SW.Util.StrInputBox("NRS Matadero", NRSsac, False, False, "", False, False, False, False) Then

                End If
                ' The slaughter date is asked for only when the carcasses did not give one common
                ' date.
                If FechaS = "" Then
                    If SW.Util.StrInputBox("Fecha de sacrificio", FechaS, False, True, "", False, False, False, False) Then
                    End If
                End If
                ' An animal type is required: an empty selection shows the list again until one is
                ' chosen or the user cancels.
                While True
                    TipoAd = _StrP.Core.Empresa.Produccion.TiposAnimal.WinPantallaSeleccionarCodigo("{Codigo},{Nombre}", "", False, "{OmitirAnulados}", "{CampoCodigo}", False, Nothing, "")
                    If TipoAd = "" Then
                        If MsgBox("No ha indicado tipo de animal. ¿Cancelamos?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Return False
                    Else
                        Exit While
                    End If
                End While

                Dim Sufijo As String
                ' The lot suffix comes from the animal type, with "00" when none is set.
                Sufijo = _StrP.Core.Empresa.Produccion.TiposAnimal.ValorCampo_s(TipoAd, "SufijoLote", False)
                If Sufijo = "" Then Sufijo = "00"

                Dim Pais3 As String
                ' Three-letter origin for the lot: ES and FR are mapped, longer codes are cut to
                ' three characters, and anything shorter is asked for until it has exactly three.
                Select Case Pais
                    Case "ES" : Pais3 = "ESP"
                    Case "FR" : Pais3 = "FRA"
                    Case Else : Pais3 = Pais
                End Select
                If Pais3 = "" AndAlso Pais.Length = 3 Then Pais3 = Pais
                If Pais3.Length > 3 Then Pais3 = Pais3.Substring(0, 3)
                Do While Len(Pais3) <> 3
                    Pais3 = InputBox("PAIS ORIGEN DEL LOTE:  3 dígitos", , Pais3)
                Loop

                'Mejoramos el sistema de lote
                Dim cont As Integer = 0
                Dim LoteGene As String
                Dim ordenConLote As Object
                ' Candidate lot is "6", then the country, the Julian day of the production date,
                ' the last digit of its year (a year ending in 16 gives 6), the suffix and a
                ' two-digit counter. The first candidate not already used by any order as
                ' LoteDespiece is kept; if counters 00 to 99 are all taken, Pais3 keeps the
                ' country code.
                Do
                    '615020915100001

                    LoteGene = "6" & Pais3 & SL.Datos.Fecha.DiaJuliano_s(FechaPrOp) & Format(FechaPrOp, "yy").Substring(1) & Sufijo & Format(cont, "00")
                    ordenConLote = _StrP.OrdenesProd.ValorCampo_C("LoteDespiece=" & LoteGene.SQL_EntreComillas("'"), "OrdenProd")
                    If ordenConLote Is Nothing Then
                        ' From here on Pais3 holds the lot code, not the country.
                        Pais3 = LoteGene
                        Exit Do
                    End If
                    cont += 1
                    If cont > 99 Then Exit Do
                Loop

                ' The user confirms or edits the lot, which is trimmed and must have no spaces and
                ' from 10 to 12 characters.
                While True
                    If SW.Util.StrInputBox("Lote", Pais3, False, False, "", False, False, False, False) Then
                        Pais3 = Pais3.Trim
                        If InStr(Pais3, " ") > 0 Then
                            MsgBox("El lote no puede contener espacios")
                        ElseIf ((Pais3.Length < 10) Or (Pais3.Length > 12)) Then
                            MsgBox("El lote es incorrecto:" & Pais3 & vbCrLf & "Debe tener 12 dígitos")
                        Else
                            'Arriba se GENERA el lote voy a cambiar la misma funcionalidad
                            Exit While
                        End If
                    Else
                        If MsgBox("¿Desea cancelar la creación del lote?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Return False
                    End If
                End While
                Dim F As Boolean = False
                'Vemos en primer lugar si tiene sus propios lotes para cada línea,
                'ya que si los tiene, ignoramos los lotes globales
                If Not LoteProv Is Nothing Then
                    For ii As Integer = 0 To FechaLote.GetUpperBound(0)
                        Dim LoteD32 As String = LoteProv(ii)
                        If LoteD32 <> "" Then
                            F = True
                            'Vamos a declarar los lotes
                            Dim PPP As String = ""
                            If Halal Then PPP = "HALAL"
                            If Not _StrP.Core.SGI.DeclararLoteStr(Pais3, LoteD32, FechaPrOp, FechaLote(ii), Pais, Crianza, MatAde, "ES", NRSsac, "10.20735/V", PPP, False) Then MsgBox("Error declarando lote al SGI:" & Pais3 & " // " & LoteD32)
                        End If
                    Next
                End If
                ' F is set only when at least one per-carcass lot was non-empty.
                If F = False Then
                    Dim PPP As String = ""
                    If Halal Then PPP = "HALAL"
                    If Not _StrP.Core.SGI.DeclararLoteStr(Pais3, LoteS, FechaPrOp, FechaS, Pais, Crianza, MatAde, "ES", NRSsac, "10.20735/V", PPP, False) Then MsgBox("Error declarando lote al SGI:" & Pais3)

                End If


                ' The order receives the animal type, lots, countries and NRS; the cutting country
                ' and NRS are fixed values.
                Dim Cmp As String() = New String() {"TipoAnimal", "LoteSacrificio", "LoteDespiece", "PaisOrigen", "PaisCrianza", "PaisSacrificio", "NrsSacrificio", "PaisDespiece", "NrsDespiece"}
                Dim Val As Object() = New Object() {TipoAd, LoteS, Pais3, Pais, Crianza, MatAde, NRSsac, "ESP", "10.20735/V"}
                ' FechaSacrificio is included only when FechaS parses as a date.
                If IsDate(FechaS) Then SL.__DB.__CV_Incrementar(Cmp, Val, "FechaSacrificio", CDate(FechaS), -1, Nothing, False)
                _StrP.OrdenesProd.Actualizar(OrdenProd, Cmp, Val, Nothing, "", False, False, True)

                'Agregamos la fase de escandallo
                Dim CmCF As String() = New String() {"OrdenProd", "Plantilla", "Fase", "Nombre", "Orden", "SoloEscanearMP", "Coeficiente", "Familia", "Observaciones", "TipoAnimal"}
                ' The phase row stores CoefCanal as its Coeficiente, not the scaled value.
                Dim VaCF As Object() = New Object() {OrdenProd, Plantilla, Fase, DrPF("Nombre").ToString, _DB.A_Integer(DrPF("Orden")), _DB.A_Boolean(DrPF("SoloEscanearMP")), CoefCanal, Familia_Plan, DrPF("Observaciones").ToString, TipoAd}
                Nuevo(CmCF, VaCF, Nothing)

                'Comenzamos con los MP
                Dim WMP As String = WP & " AND Fase=" & _DB.SQL.PonComillas(Fase)

                'Traemos los artículos que restrinjan por tipo de animal
                WMP &= " AND (TipoAnimal IS NULL OR TipoAnimal=" & TipoAd.SQL_EntreComillas("'") & ")"


                Dim DT As DataTable
                ' Template MP lines for this phase whose TipoAnimal is empty or matches the chosen
                ' type; each is copied with scaled units and weight, the generated lot and the
                ' origin data.
                DT = _StrP.PlantillaMp.DT(True, "*", WMP, "Orden")
                For Each Dr As DataRow In DT.Rows
                    Dim Familia As String = Dr("Familia").ToString
                    ' Lines without a family take the phase family.
                    If Familia = "" Then Familia = Familia_Plan


                    Dim CmMP As String() = New String() {"OrdenProd", "Plantilla", "Fase", "Linea", "Detalle", "ArtGen", "Nombre", "CodArticulo", "Familia", "Unidades", "Peso_kg", "Orden", "Observaciones", "Lote", "PaisOrigen", "PaisCrianza", "TipoAnimal", "LoteSacrificio"}
                    Dim VaMP As Object() = New Object() {OrdenProd, Plantilla, Fase, _DB.A_Integer(Dr("Linea")), 1, Dr("ArtGen").ToString, Dr("Nombre").ToString, Dr("CodArticulo").ToString, Familia, _DB.A_Double(Dr("Unidades")) * CoefEscalado, _DB.A_Double(Dr("Peso_kg")) * CoefEscalado, _DB.A_Integer(Dr("Orden")), Dr("Observaciones").ToString, Pais3, Pais, Crianza, TipoAd, LoteS}
                    If IsDate(FechaS) Then SL.__DB.__CV_Incrementar(CmMP, VaMP, "FechaSacrificio", CDate(FechaS), -1, Nothing, False)
                    _StrP.OrdenProdMp.Nuevo(CmMP, VaMP, Nothing)
                Next
                Dim Asignar As Boolean = False
                ' The answer only matters for PT lines whose generic article resolves to several
                ' candidates with no default first.
                If MsgBox("¿Desea asignar ya los artículos?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Asignar = True

                'DE MOMENTO FUNCIONAMOS CON UN ARTICULO DE PT
                'Generamos los productos de PT
                Dim DTpt As DataTable
                ' PT lines use the same phase and animal-type filter as the MP lines.
                DTpt = _StrP.PlantillaPt.DT(True, "*", WMP, "Orden")
                For Each Dr As DataRow In DTpt.Rows
                    Dim Familia As String = Dr("Familia").ToString
                    Dim Generico As String = Dr("ArtGen").ToString
                    Dim GenericoMp As String = Dr("ArtGenMP").ToString

                    Dim Articulo As String = Dr("CodArticulo").ToString
                    If Familia = "" Then Familia = Familia_Plan
                    ' For a non-halal order, a halal template article is dropped so that a
                    ' non-halal one is looked up instead.
                    If Halal Then
                    Else
                        If _StrP.Core.Empresa.Articulos.ValorCampo_bool(Articulo, "Halal") Then Articulo = ""
                    End If
                    If Articulo = "" Then
                        'Entraría directamente si es que no tiene articulo definido o si la propia Fase es NORMAL
                        'Vemos cual es el producto definido para el articulo como DEFECTO
                        Dim SQL As String = "SELECT Cod_Articulo,Nombre,ArtDefecto,ArtGen Generico,Familia,Envase,Halal FROM ARTICULOS WHERE ArtGen=" & Generico.SQL_EntreComillas("'")
                        If TipoAd <> "" Then SQL &= " AND (TipoAnimal=" & TipoAd.SQL_EntreComillas("'") & " OR TipoAnimal IS NULL)"
                        If Familia <> "" Then
                        End If
                        If Halal Then
                            'Cogemos todos, haya o no halal
                        Else
                            SQL &= " AND COALESCE(Halal,0)=0"
                        End If
                        SQL &= " ORDER BY ArtDefecto DESC,COD_ARTICULO"
                        ' With no candidate the article stays blank and with one it is taken. With
                        ' several, a default first row is taken; otherwise the user picks from a
                        ' grid only when Asignar is set, and the line stays blank if not.
                        Dim DT1 As DataTable = _DB.DataTable(SQL, Nothing, "Table", False)
                        'Análisis de qué articulo cojerá la linea
                        If DT1 Is Nothing OrElse DT1.Rows.Count = 0 Then
                            Articulo = ""
                        ElseIf DT1.Rows.Count = 1 Then
                            Articulo = DT1.Rows(0)(0).ToString
                        Else
                            'Conf artículo por defecto
                            If _DB.A_Boolean(DT1.Rows(0)(2)) Then
                                Articulo = DT1.Rows(0)(0).ToString
                            Else
                                'Preguntamos por el articulo de los dos
                                If Asignar Then
                                    Dim FGLA As New StrDX.FGridLista(StrDX.FGridLista.Accion.SeleccionOBJ_Nueva, _DB, SQL, "SelCodArtPlan", "Def1", "Seleccione artículo", False, "", "", "")
                                    If FGLA.ShowDialog = DialogResult.OK Then
                                        Articulo = FGLA.z_DR_Actual(0).ToString
                                    End If
                                End If
                            End If
                        End If
                    End If


                    Dim CmPt As String() = New String() {"OrdenProd", "Plantilla", "Fase", "Linea", "Detalle", "ArtGen", "Nombre", "CodArticulo", "Familia", "Unidades", "Peso_kg", "Orden", "Observaciones", "TipoAnimal", "Lote", "LoteSacrificio", "ArtGenMP"}
                    ' PT lines carry the generic MP article and the generated lot, with quantities
                    ' scaled like the MP lines.
                    Dim DatPt As Object() = New Object() {OrdenProd, Plantilla, Fase, _DB.A_Integer(Dr("Linea")), 1, Generico, Dr("Nombre").ToString, Articulo, Familia, _DB.A_Double(Dr("Unidades")) * CoefEscalado, _DB.A_Double(Dr("Peso_kg")) * CoefEscalado, _DB.A_Integer(Dr("Orden")), Dr("Observaciones").ToString, TipoAd, Pais3, LoteS, GenericoMp}
                    _StrP.OrdenProdPt.Nuevo(CmPt, DatPt, Nothing)
                Next
            Next
        End If
        ' Reached after all phases, or at once when the template query returns nothing.
        Return True
    End Function
End Class
