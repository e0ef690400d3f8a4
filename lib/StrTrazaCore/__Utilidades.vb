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
            Dim a As New AlertControl With {.AutoFormDelay = If(Milisegundos > 0, Math.Min(Milisegundos, Integer.MaxValue), 5000)}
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

        Public Function ComprobarDatamatrix(CodArticulo As String, Fecha As Date, s1 As String, ByRef Lote As String, s2 As String, Fecha2 As Date, ByRef FechaCaducidad As Date,
                                            Cliente As String, Centro As String) As Boolean
            Throw New NotImplementedException()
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

        ''' <summary>The scales of the workstations.</summary>
        Public Class __Basculas
            Private ReadOnly _core As __Core
            Public Sub New(Core As __Core)
                _core = Core
            End Sub

            ''' <summary>The scale of the workstation (Nothing before CargarBasculaActual).</summary>
            Public Property BasculaActual As __Bascula

            Public Function CargarBasculaActual(Basculas As ComboBox, Taras As ComboBox, Peso As TextBox, Neto As Label, x As Object, Reloj As Timer,
                                                BotonPeso As Button, Recibido As Label, Tara As Label) As Boolean
                Throw New NotImplementedException()
            End Function

            Public Class __Bascula
                Public Function LeerPeso() As Decimal
                    Throw New NotImplementedException()
                End Function
            End Class
        End Class

        ''' <summary>The label printers.</summary>
        Public Class __Etiquetado
            Private ReadOnly _core As __Core

            Public Enum TiposEtiqueta
                Elemento
                etiqueta_agrupadora
            End Enum

            Public Sub New(Core As __Core)
                _core = Core
            End Sub

            Public Function EtiquetaPorDefecto(Tipo As TiposEtiqueta) As String
                Throw New NotImplementedException()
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
        Public Function DimeFechaEnvasadoBiz(Lote As String, CodArticulo As String, ByRef Fecha As Date) As String
            Throw New NotImplementedException()
        End Function
        Public Function ImportarPaletsAutomaticos(ByRef Errores As String, n As Integer) As Boolean
            Throw New NotImplementedException()
        End Function
        Public Function LeerPalet(Codigo As String, Optional s As String = "", Optional Fecha As Date = Nothing) As String
            Throw New NotImplementedException()
        End Function
    End Class

End Class
