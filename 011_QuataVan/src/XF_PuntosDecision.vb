Option Explicit On
Option Strict Off

Imports DevExpress.XtraEditors
Imports VALRITO.Data
Imports SW.Util
Imports VALRITO.Log
Imports VALRITO.Ast.Aplicacion
Imports System.Windows.Forms

Imports StrExtensiones.Extensiones


Public Class XF_PuntosDecision

    'Declaracion de acceso a objeto de FW y eventos
    Private _StrP As __QuataVan
    Private WithEvents _plc As AppPLCsToSTR.__PuntosDecision
    Private _FormularioCargado As Boolean
    Private _plcIniciado As Boolean

    Public Sub New(StrP_ As __QuataVan)
        InitializeComponent()
        _StrP = StrP_
    End Sub

    Private Sub XF_PuntosDecision_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            RegistrarLog("Iniciando puntos de decisión", True, False)

            ' The form stays disabled until _plc raises FormularioCargado. Refresh repaints it
            ' now, so the title shows while IniciarPLCNET runs on this thread.
            Me.Enabled = False
            Me.Text = "INCIANDO PLC..........."
            Me.Refresh()

            _plc = New AppPLCsToSTR.__PuntosDecision
            _plc.IniciarPLCNET()

            RegistrarLog("Inicio correcto ", True, False)
            ' This is set once IniciarPLCNET returns, which may be before the FormularioCargado
            ' event.
            _FormularioCargado = True

        Catch ex As Exception
            RegistrarLog("Error iniciando " & ex.ToString(), True, True)
            SW.Util.MostrarError(ex, "")
            ' Closing here runs FormClosing, which finalises _plc only if it was created.
            Me.Close()

        End Try
    End Sub

    Private Sub _plc_FormularioCargado() Handles _plc.FormularioCargado

        Try
            _plcIniciado = True
            Me.Text = "PUNTOS DE DECISION"
            Me.Enabled = True

            RegistrarLog("Formulario de PLC cargado", True, False)


        Catch ex As Exception

            RegistrarLog("ERROR Plc_FormularioCargado: " & ex.ToString, True, True)

        End Try
    End Sub

    Private Sub _plc_NuevaCajaEnPuntoDecision(iCodigo As String, iPuntoDecision As Integer) Handles _plc.NuevaCajaEnPuntoDecision

        Try


            ' The code is cleared first so that assigning the same code again still raises
            ' TIdTorre.EditValueChanged and the box is processed again.
            TIdTorre.Text = ""
            TPuntoDecision.Text = ""

            RegistrarLog("Torre: " & iCodigo & " - Punto: " & iPuntoDecision, False, False)
            ' The point must be set before TIdTorre, because the TIdTorre handler reads
            ' TPuntoDecision.Text when it runs.
            TPuntoDecision.Text = iPuntoDecision.ToString()
            TIdTorre.Text = iCodigo

        Catch ex As Exception
            RegistrarLog("ERROR: Torre: " & iCodigo & " - Punto: " & iPuntoDecision & " ERROR:" & ex.ToString, True, True)
        End Try

    End Sub

    Private Sub BCerrar_Click(sender As Object, e As EventArgs) Handles BCerrar.Click
        Try

            Me.Close()

        Catch ex As Exception

            SW.Util.MostrarError(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Writes one entry to the log file and the list. Any exception is swallowed and False is
    ''' returned, so logging never breaks the caller.
    ''' </summary>
    Public Function RegistrarLog(texto As String, esRespuesta As Boolean, esError As Boolean) As Boolean

        Try

            Dim Pre As String
            If esRespuesta Then
                Pre = "<- "

            Else
                Pre = "-> "

            End If

            ' The prefix is direction ("<- " or "-> "), the general date/time, then " OK :" or
            ' "*ERR:".
            Pre = Pre & Format(Now, "G") & " "

            If esError Then
                Pre = Pre & "*ERR:"
            Else
                Pre = Pre & " OK :"
            End If

            ' Each entry starts with a line break.
            texto = vbCrLf & Pre & texto

            Dim NombreArchivo As String = My.Application.Info.DirectoryPath & "\Log_PuntoDecision.txt"


            If IO.File.Exists(NombreArchivo) Then

                'Si ya existe el fichero de log, obtenemos el tamaño máximo configurado
                Dim Tamano As Integer
                ' If the parameter is not numeric, the limit falls back to 10000. If it is "5000",
                ' it is raised to 10000; if it is "100000", it is used as is.
                Dim sTamano As String = _StrP.Core.ParametroConfiguracion("LogPtoDecisionNChar", False)
                If IsNumeric(sTamano) Then
                    ' A numeric value too large for Integer throws here, and the entry is lost.
                    Tamano = CInt(sTamano)
                End If

                'Como mínimo, 10000 caracteres
                If Tamano < 10000 Then Tamano = 10000

                'Para administrar (y limitar) el tamaño
                'Se puede configurar por parámetro (LogPtoDecisionNChar)
                'En caso de ser crítico (producción centralizada del robot) dejarlo a 100.000 caracteres
                SL.Sistema.Archivo.InsertarTexto(NombreArchivo, texto, Tamano, Nothing)
            Else
                'Si no existe, creamos con fecha
                VALRITO.Sys.File.WriteLine_UTF8(NombreArchivo, texto, True, "", "[[NewLine]]", True)
            End If

            If ListLog.Items.Count = 0 Then
                ListLog.Items.Add(texto)
            Else
                ' The newest entry is always shown at the top of the list.
                ListLog.Items.Insert(0, texto)
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub TIdTorre_EditValueChanged(sender As Object, e As EventArgs) Handles TIdTorre.EditValueChanged

        'Paso 2: Aviso cuando la caja no está en inventario

        Try

            ' Until loading finishes, changes to TIdTorre are ignored. This includes the clearing
            ' done in the event above.
            If Not _FormularioCargado Then Exit Sub

            LInfo.Text = ""
            ' The label is red by default, so any path that does not end in a successful send to
            ' the PLC leaves it red.
            LInfo.ForeColor = Color.Red

            Dim IdCajaLeida = TIdTorre.Text
            'Buscamos el Idtorre de la caja leida
            Dim IdTorre = _StrP.Core.Empresa.Produccion.InventarioCajas.DimeIdTorre(IdCajaLeida)

            ' If the box is not in inventory, its fields are cleared and nothing is sent to the
            ' PLC. The box counter does not change.
            If IdTorre = "" Then
                TReferencia.Text = ""
                TDestinoFinal.Text = ""
                TDestinoPLC.Text = ""
                LHoraLlegada.Text = ""
                LHoraSalida.Text = ""
            Else

                ' The counter goes up for every box found in inventory, even when the decision
                ' point then turns out to be invalid.
                TNCajas.Text = (A_Integer(TNCajas.Text, False) + 1).ToString
                LHoraLlegada.Text = Format(Now, "G")

                'El punto de decisión actual
                Dim PuntoDecision As Integer = A_Integer(TPuntoDecision.Text, False)
                ' A point of 0 or less is only logged. No destination is sent to the PLC.
                If PuntoDecision > 0 Then
                    RegistrarLog("IdCajaLeida: " & IdCajaLeida & " - IdTorre: " & IdTorre, True, False)

                    'Actualizamos el punto de decisión donde se encuentra la torre
                    Dim OK As Boolean = _StrP.Core.Empresa.Produccion.InventarioCajas.RegistrarPuntoDecision(IdTorre, PuntoDecision.ToString)

                    Dim DestinoPLC As Integer

                    If OK Then
                        RegistrarLog("Registro OK: Torre: " & IdTorre & " - Punto: " & TPuntoDecision.Text, True, False)

                        'Buscamos el destino para el punto de decisión
                        Dim DestinoFinal As String = ""

                        'Buscamos destino final y tipo de elemento de la caja
                        Dim TipoElemento As String = ""
                        Dim IdElemento As String = ""
                        Dim ProdStr As String = ""

                        If _StrP.Core.Empresa.Produccion.InventarioCajas.DimeDatos(IdTorre, TipoElemento, IdElemento, ProdStr, DestinoFinal) Then

                            'Funciones especiales. Cargamos segun que punto de decision, el destino final
                            If PuntoDecision = 4 Then
                                'Punto decisión en salida
                                'Sólo tenemos salida en la UEN1: Mecalux
                                'Marcamos como observada la caja en punto de decisión
                                _StrP.Core.Empresa.SGA.Str_SGA.Contenedores.ERP_SalidaContenedorAlmacen(IdTorre)
                                ' At point 4 the destination is always 1, whatever DestinoFinal
                                ' holds.
                                RegistrarLog("Salida Mecalux Torre:" & IdTorre & " - Tipo:" & TipoElemento & " - Id:" & IdElemento & " - DestinoFinal:" & DestinoFinal, True, False)


                                'Cuando llegamos a la salida solo hay un punto de decisión, 
                                'desviamos la caja a mecalux SIEMPRE. SI ESTA, QUE VA A MECALUX SALDRÁ, SI NO SALDRÁ POR OBSERVACIONES
                                'Hay tres opciones, la producción se hace por robots y saldra a mecalux, si la produccion es manual en cinta de Mecalux - Luego todas saldran si hay facturacion
                                DestinoPLC = 1

                            ElseIf PuntoDecision = 3 Then

                                'Punto decisión en encarrilamiento. Sacamos de proceso el contenedor
                                DestinoPLC = 1

                                'Cambiamos el estado a RECHAZADA
                                _StrP.Core.Empresa.ProduccionElementos.CambiarUbicacion(IdElemento, "R182", False, "", "", "")


                            Else
                                'Caso normal.
                                'Buscamos el destino para el punto de decisión
                                DestinoPLC = _StrP.Core.Empresa.Produccion.PuntosDecision.DimeDestinoPlc(PuntoDecision.ToString, DestinoFinal)

                            End If

                            RegistrarLog("Datos: DestinoPLC:" & DestinoPLC & " - Caja:" & IdTorre & " - Tipo:" & TipoElemento & " - Id:" & IdElemento & " - DestinoFinal:" & DestinoFinal, True, False)


                        Else

                            'Si la caja no está registrada, la enviamos a la salida y seleccionamos ACTIVA de observada.
                            'Le dejamos en producción
                            RegistrarLog("Caja no encontrada: " & IdTorre & " - Punto: " & TPuntoDecision.Text, True, True)

                            'El destino por defecto del PLC para este punto de decisión
                            DestinoPLC = _StrP.Core.Empresa.Produccion.PuntosDecision.DimeDestinoPlcDefecto(PuntoDecision.ToString)

                        End If
                    Else
                        ' When the point cannot be registered, the default destination for that
                        ' point is still sent to the PLC.
                        RegistrarLog("Torre no encontrada: " & IdTorre & " - Punto: " & TPuntoDecision.Text, True, True)

                        'El destino por defecto del PLC para este punto de decisión
                        DestinoPLC = _StrP.Core.Empresa.Produccion.PuntosDecision.DimeDestinoPlcDefecto(PuntoDecision.ToString)

                    End If

                    'Enviamos direccion a la PLC
                    If _plc.DestinoPuntoDecision(IdCajaLeida, PuntoDecision, DestinoPLC) Then
                        LInfo.Text = "Todo OK!"
                        LInfo.ForeColor = Color.DarkGreen
                        RegistrarLog("Torre:" & IdTorre & " - Punto: " & TPuntoDecision.Text & " DESTINO OK: " & DestinoPLC, True, False)
                    Else
                        ' LInfo keeps the red colour set at the start of the handler.
                        LInfo.Text = "¡¡ERROR!!"
                        RegistrarLog("ERROR ASIGNANDO DESTINO: Torre:" & IdTorre & " - Punto: " & TPuntoDecision.Text & " DESTINO OK: " & DestinoPLC, True, True)
                    End If

                Else
                    RegistrarLog("ERROR: Punto de decisión incorrecto: " & TPuntoDecision.Text, True, True)
                End If

            End If

        Catch ex As Exception
            RegistrarLog("ERROR IdCaja_EditValueChanged: Torre: " & TIdTorre.Text & " - Punto: " & TPuntoDecision.Text & " ERROR:" & ex.ToString, True, True)

        End Try


    End Sub


    Private Sub XF_PuntosDecision_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try

            ' _plc is Nothing if loading failed before it was created.
            If _plc IsNot Nothing Then
                _plc.FinalizarPlcNet()
            End If

        Catch ex As Exception
            SW.Util.MostrarError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Simulates the PLC event by calling its handler directly with the typed code and point.
    ''' </summary>
    Private Sub BSimulaPlc1_Click(sender As Object, e As EventArgs) Handles BSimulaPlc1.Click

        Dim IdCaja As String = ""
        Dim PuntoDecision As String = "0"

        SW.Util.StrInputBox("Introduzca código de caja", IdCaja, False, False, "", True, False, False, False, False)
        SW.Util.StrInputBox("Introduzca punto de decisión", PuntoDecision, False, False, "", True, False, False, False, False)

        If IsNumeric(PuntoDecision) Then
            ' CInt rounds a decimal entry, so "2.5" becomes 2.
            Dim PuntoDecisionInt As Integer = CInt(PuntoDecision)
            _plc_NuevaCajaEnPuntoDecision(IdCaja, PuntoDecisionInt)
        Else
            MsgBox("Punto de decisión no numérico")
        End If

    End Sub
End Class
