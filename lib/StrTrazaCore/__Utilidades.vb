Imports DevExpress.XtraBars.Alerter
Imports DevExpress.XtraEditors

Partial Public Class __Core

    ''' <summary>What the windows of the workstation share: messages, the log, the scale, labels.</summary>
    Public Class __Utilidades
        Private ReadOnly _core As __Core

        Public Sub New(Core As __Core)
            _core = Core
            Basculas = New __Basculas(Core)
            Etiquetado = New __Etiquetado(Core)
        End Sub

        Public ReadOnly Property Basculas As __Basculas
        Public ReadOnly Property Etiquetado As __Etiquetado

        ''' <summary>A message in a corner of the screen that goes away after Milisegundos (0: 5 seconds).</summary>
        Private Sub Aviso(Titulo As String, Texto As String, Milisegundos As Integer, Color As Color)
            Dim a As New AlertControl With {.AutoFormDelay = If(Milisegundos > 0, Milisegundos, 5000)}
            a.Show(Form.ActiveForm, Titulo, Texto)
        End Sub

        Public Sub W_Ok(Texto As String, Optional Milisegundos As Integer = 0)
            Aviso("OK", Texto, Milisegundos, Color.Green)
        End Sub

        ''' <summary>A warning (Sonido: with a beep).</summary>
        Public Sub W_Ko(Texto As String, Optional Milisegundos As Integer = 0, Optional Sonido As Boolean = True)
            If Sonido Then Media.SystemSounds.Exclamation.Play()
            Aviso("ATENCIÓN", Texto, Milisegundos, Color.Red)
        End Sub

        Public Sub W_Info(Texto As String, Optional Milisegundos As Integer = 0)
            Aviso("Info", Texto, Milisegundos, Color.Blue)
        End Sub

        Public Function W_SiNo(Texto As String) As Boolean
            Return XtraMessageBox.Show(Texto, Application.ProductName, MessageBoxButtons.YesNo) = DialogResult.Yes
        End Function

        ''' <summary>A list of big rows to touch one: the value of the first column of the row chosen ("" when none).</summary>
        Public Function W_SeleccionTactil(Titulo As String, Filas As DataTable) As String
            Dim dr As DataRow = Nothing
            StrDX.XtraGridManager.MostrarGrid_Seleccion(Titulo, Filas, "", False, "Tactil", "Defecto", False, dr)
            Return If(dr Is Nothing, "", VALRITO.Types.DataRow_.GetValue_s(dr(0)))
        End Function

        ''' <summary>Writes a line of the process's log (file) and puts it first in Lista; Ko marks an error.</summary>
        Public Function RegistrarLog(Proceso As String, Texto As String, Optional Ko As Boolean = False, Optional Lista As ListBoxControl = Nothing) As Boolean
            Dim linea = Format(Now, "HH:mm:ss") & If(Ko, " *** ", " ") & Texto
            VALRITO.Log.Logger.Info(Proceso & ": " & linea)
            If Lista IsNot Nothing Then Lista.Items.Insert(0, linea)
            Return True
        End Function

        ''' <summary>A darker look for the window (Activar) or its usual one.</summary>
        Public Function ActivarModoOscuro(Ventana As Form, Activar As Boolean) As Boolean
            Ventana.BackColor = If(Activar, Color.FromArgb(45, 45, 48), SystemColors.Control)
            Ventana.ForeColor = If(Activar, Color.WhiteSmoke, SystemColors.ControlText)
            Return True
        End Function

        ''' <summary>
        ''' Asks for the code of a box of the article (its GS1 DataMatrix, or GS1 Digital Link) and checks it is of that article:
        ''' Lote and FechaCaducidad get the box's lot and expiry date. False when cancelled, of another article or without a lot.
        ''' </summary>
        Public Function ComprobarDatamatrix(CodArticulo As String, Fecha As Date, s1 As String, ByRef Lote As String, s2 As String, Fecha2 As Date, ByRef FechaCaducidad As Date,
                                            Cliente As String, Centro As String) As Boolean
            Dim codigo = ""
            If Not SW.Util.StrInputBox("Datamatrix de una caja del artículo " & CodArticulo, codigo) Then Return False
            Dim ai = __Empresa.__Produccion.__Ean128.Leer(codigo)
            Dim gtin = If(ai.ContainsKey("01"), ai("01"), If(ai.ContainsKey("02"), ai("02"), ""))
            Lote = If(ai.ContainsKey("10"), ai("10"), "")
            Dim caducidad = If(ai.ContainsKey("17"), ai("17"), "")
            Dim f As Date
            If Date.TryParseExact(caducidad, "yyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, f) Then FechaCaducidad = f
            Dim articulo = _core.Empresa.Produccion.Ean128.DimeArticuloGtin(gtin)
            If articulo <> CodArticulo Then
                W_Ko("El datamatrix es del artículo " & articulo & ", no del " & CodArticulo, 0, False)
                Return False
            End If
            Return Lote <> ""
        End Function

        Public Function ProcesarDatamatrix(Codigo As String, ByRef Articulo As String, ByRef Lote As String, ByRef Fecha As Date, ByRef Cantidad As Decimal,
                                           ByRef Datos As DatosTrazabilidad, s1 As String, s2 As String) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function ProcesarDatamatrix(Codigo As String, ByRef Articulo As String, ByRef Lote As String, ByRef FechaProduccion As DateTime, ByRef Cantidad As Decimal,
                                           ByRef NumSerie As Long, ByRef PaisOrigen As String, ByRef PaisCrianza As String, ByRef PaisSacrificio As String,
                                           ByRef PaisDespiece As String, ByRef NrsMatadero As String, ByRef NrsDespiece As String) As Boolean
            Throw New NotImplementedException()
        End Function

        ''' <summary>The scales of the workstation: the setting "Bascula" of the setup file, addresses host:port separated by ";".</summary>
        Public Class __Basculas
            Private ReadOnly _core As __Core
            Public Sub New(Core As __Core)
                _core = Core
            End Sub

            ''' <summary>The scale of the workstation (Nothing before CargarBasculaActual).</summary>
            Public Property BasculaActual As __Bascula

            ''' <summary>
            ''' Lists the workstation's scales in Basculas and takes the first as the current one, tied to the controls of the
            ''' window: BotonPeso reads it into Peso, the clock keeps Neto as Peso less the tare of Taras, Recibido tells when
            ''' the last weight came (or that none did). False when the workstation has no scale.
            ''' </summary>
            Public Function CargarBasculaActual(Basculas As ComboBox, Taras As ComboBox, Peso As TextBox, Neto As Label, x As Object, Reloj As Timer,
                                                BotonPeso As Button, Recibido As Label, Tara As Label) As Boolean
                Dim direcciones = _core.AppSetup.GetValue("Bascula", "").Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
                Basculas.Items.Clear()
                Basculas.Items.AddRange(direcciones)
                BasculaActual = New __Bascula(_core, If(direcciones.FirstOrDefault(), ""), Peso, Neto, Taras, Recibido)
                If Basculas.Items.Count > 0 Then Basculas.SelectedIndex = 0
                AddHandler Basculas.SelectedIndexChanged, Sub() BasculaActual.Direccion = Basculas.Text
                AddHandler BotonPeso.Click, Sub() BasculaActual.LeerPeso()
                AddHandler Reloj.Tick, Sub() BasculaActual.MostrarNeto()
                Reloj.Start()
                Return direcciones.Length > 0
            End Function

            ''' <summary>A Bizerba scale on TCP: asked with SOH "q%" CR LF, it answers STX "@&lt;" weight "kg&gt;" ETX.</summary>
            Public Class __Bascula
                Private ReadOnly _core As __Core
                Private ReadOnly _peso As TextBox
                Private ReadOnly _neto As Label
                Private ReadOnly _taras As ComboBox
                Private ReadOnly _recibido As Label

                Public Sub New(Core As __Core, Direccion As String, Peso As TextBox, Neto As Label, Taras As ComboBox, Recibido As Label)
                    _core = Core
                    Me.Direccion = Direccion
                    _peso = Peso
                    _neto = Neto
                    _taras = Taras
                    _recibido = Recibido
                End Sub

                Public Property Direccion As String

                ''' <summary>The gross weight on the scale, also put in the window's weight box; 0 (the box left as it was) when the scale does not answer.</summary>
                Public Function LeerPeso() As Decimal
                    Dim puerto = Direccion, respuesta = "", mensaje = ""
                    Dim host = SL.Datos.VCad(puerto, ":")
                    Dim peso As Decimal
                    If host = "" OrElse Not StrL.Utils.TcpIp.ClienteTcp.sh_EnviarDatos("Báscula", host, CInt(Val(puerto)), Chr(1) & "q%" & vbCrLf, 1, "@<", ">", respuesta, "", mensaje, False) _
                       OrElse Not Decimal.TryParse(respuesta.Replace("kg", "").Replace(" ", ""), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, peso) Then
                        _recibido.Text = "Sin respuesta de la báscula " & Direccion
                        _recibido.BackColor = Color.Red
                        Return 0
                    End If
                    _recibido.Text = Format(Now, "HH:mm:ss") & " " & Format(peso, _core.WeightFormat) & " kg"
                    _recibido.BackColor = Color.FromArgb(192, 255, 255)
                    _peso.Text = Format(peso, _core.WeightFormat)
                    MostrarNeto()
                    Return peso
                End Function

                ''' <summary>The net weight shown: the weight in the box less the tare.</summary>
                Public Sub MostrarNeto()
                    _neto.Text = Format(StrExtensiones.A_Decimal(_peso.Text) - StrExtensiones.A_Decimal(_taras.Text), _core.WeightFormat)
                End Sub
            End Class
        End Class

        ''' <summary>
        ''' The label printers: the machines of type "Etiquetadora" of the workstation's line (P_Maquinas, in their order), each
        ''' at the address of its column IP (host or host:port; the raw printing port 9100 when none), and the labels they print
        ''' (P_Etiquetas: a label in the printer's language whose {COLUMN} marks take the values of the data printed).
        ''' </summary>
        Public Class __Etiquetado
            Private ReadOnly _core As __Core

            Public Enum TiposEtiqueta
                Elemento
                etiqueta_agrupadora
            End Enum

            Public Sub New(Core As __Core)
                _core = Core
            End Sub

            ''' <summary>The label printers of the workstation (Maquina, Nombre, IP), in their order.</summary>
            Public Function Etiquetadoras() As DataTable
                Return _core.Db.GetDataTableWithParameters("SELECT Maquina, Nombre, IP FROM P_Maquinas WHERE TipoMaquina='Etiquetadora' AND LineaProduccion=@p0 AND FechaAnulacion IS NULL ORDER BY Orden, Maquina",
                                                           _core.Empresa.LineaProduccion)
            End Function

            ''' <summary>The printer that prints this kind of label at the workstation (its code): the first one; "" when it has none.</summary>
            Public Function EtiquetaPorDefecto(Tipo As TiposEtiqueta) As String
                Return SL.Datos.A_Array(Etiquetadoras()).FirstOrDefault()
            End Function

            ''' <summary>Prints the label Etiqueta with the values of Datos on the printer Maquina (a code, or the number of the workstation's printer: 0 the first); Info tells how it went.</summary>
            Public Function Imprimir(Etiqueta As String, Datos As DataRow, Maquina As Object, Optional Info As Control = Nothing) As Boolean
                Dim mensaje = "", texto = ""
                Dim dt = Etiquetadoras()
                Dim fila = If(TypeOf Maquina Is String, dt.Rows.Cast(Of DataRow)().FirstOrDefault(Function(r) r("Maquina").ToString() = CStr(Maquina)),
                              dt.Rows.Cast(Of DataRow)().ElementAtOrDefault(Math.Max(0, CInt(Maquina) - 1)))
                If TypeOf Maquina Is String AndAlso fila Is Nothing Then fila = _core.Empresa.Produccion.Maquinas.DataRow(Maquina)
                Dim plantilla = _core.Db.GetQueryValueWithParameters("SELECT Plantilla FROM P_Etiquetas WHERE Etiqueta=@p0", Etiqueta)
                If Datos Is Nothing Then
                    mensaje = "Sin datos para la etiqueta " & Etiqueta
                ElseIf fila Is Nothing Then
                    mensaje = "No hay etiquetadora " & Maquina.ToString()
                ElseIf plantilla Is Nothing OrElse plantilla Is DBNull.Value Then
                    mensaje = "No existe la etiqueta " & Etiqueta
                Else
                    texto = plantilla.ToString()
                    For Each c As DataColumn In Datos.Table.Columns
                        Dim v = Datos(c)
                        texto = texto.Replace("{" & c.ColumnName & "}", If(TypeOf v Is Date, Format(v, "dd/MM/yyyy"),
                                              If(TypeOf v Is Decimal OrElse TypeOf v Is Double, Format(v, "0.00"), SL.Datos.A_Texto(v))))
                    Next
                    Dim puerto = fila("IP").ToString()
                    Dim host = SL.Datos.VCad(puerto, ":")
                    If StrL.Utils.TcpIp.ClienteTcp.sh_EnviarDatos(fila("Maquina").ToString(), host, If(puerto = "", 9100, CInt(Val(puerto))), texto, 2, "", "", "", "", mensaje, True) Then
                        mensaje = "Etiqueta " & Etiqueta & " enviada a " & fila("Maquina").ToString()
                        If Info IsNot Nothing Then Info.Text = mensaje
                        Return True
                    End If
                End If
                If Info IsNot Nothing Then Info.Text = mensaje
                VALRITO.Log.Logger.Info(mensaje)
                Return False
            End Function
        End Class
    End Class

    ''' <summary>The PLCs the windows talk to.</summary>
    Public Class __PLC
        Public Enum TiposPLC
            NADA
            No_hay
            Simular
            WagoWebVisuClientePalet
            S7
        End Enum

        ''' <summary>The kind of PLC of a setting's text (unknown: NADA).</summary>
        Public Shared Function __DimeTipoPlc(Texto As String) As TiposPLC
            Dim t As TiposPLC
            If [Enum].TryParse(If(Texto, "").Trim(), True, t) Then Return t
            Return TiposPLC.NADA
        End Function

        ''' <summary>The name of the kind of PLC, as the PLC libraries take it.</summary>
        Public Shared Function __DimeTipoPlc(Tipo As TiposPLC) As String
            Return Tipo.ToString()
        End Function
    End Class

    ''' <summary>The slaughterhouse's lot system (SGI).</summary>
    Partial Public Class __SGI
        Private ReadOnly _core As __Core
        Public Sub New(Core As __Core)
            _core = Core
        End Sub

        Public Function DimeDatosLote(Lote As String, n As Integer, s As String, ByRef Datos As DatosTrazabilidad) As Boolean
            Throw New NotImplementedException()
        End Function
        ''' <summary>The packing date (Fecha, and as text) of the lot sent to the labeller for the article (the latest); "" when none was.</summary>
        Public Function DimeFechaEnvasadoBiz(Lote As String, CodArticulo As String, ByRef Fecha As Date) As String
            Dim f = _core.Db.GetQueryValueWithParameters("SELECT MAX(FechaEnvasado) FROM P_LotesEncolados WHERE Nombre=@p0 AND CodArticulo=@p1 AND FechaAnulacion IS NULL", Lote, CodArticulo)
            If Not IsDate(f) Then Return ""
            Fecha = CDate(f)
            Return Format(Fecha, "d")
        End Function
        Public Function ImportarPaletsAutomaticos(ByRef Errores As String, n As Integer) As Boolean
            Throw New NotImplementedException()
        End Function
        Public Function LeerPalet(Codigo As String, Optional s As String = "", Optional Fecha As Date = Nothing) As String
            Throw New NotImplementedException()
        End Function
    End Class

End Class
