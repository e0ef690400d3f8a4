Imports System.Net.Sockets

Namespace Utils.TcpIp

    ''' <summary>A TCP client for devices that answer a request with one framed reply.</summary>
    Public Class ClienteTcp

        Private Shared ReadOnly Latin1 As Text.Encoding = Text.Encoding.GetEncoding(28591)

        ''' <summary>
        ''' Connects to Ip:Puerto, sends Datos and waits up to TiempoEspera seconds for a reply holding
        ''' Inicio ... Fin. Respuesta gets the text between the two (with both empty, all the text received
        ''' until the device closes or the time is up), Recibido the raw text received, Mensaje what went
        ''' wrong. With SoloEnviar it returns once Datos is sent. Id names the device in Mensaje.
        ''' </summary>
        Public Shared Function sh_EnviarDatos(Id As String, Ip As String, Puerto As Integer, Datos As String, TiempoEspera As Integer,
                                              Inicio As String, Fin As String, ByRef Respuesta As String,
                                              ByRef Recibido As String, ByRef Mensaje As String, SoloEnviar As Boolean) As Boolean
            Respuesta = ""
            Recibido = ""
            Mensaje = ""
            Try
                Using c As New TcpClient()
                    Dim ms As Integer = Math.Max(TiempoEspera, 1) * 1000
                    If Not c.ConnectAsync(Ip, Puerto).Wait(ms) Then
                        Mensaje = Id & ": sin conexión con " & Ip & ":" & Puerto.ToString
                        Return False
                    End If
                    Dim s = c.GetStream()
                    Dim b = Latin1.GetBytes(Datos)
                    s.Write(b, 0, b.Length)
                    If SoloEnviar Then Return True

                    Dim Limite = Now.AddMilliseconds(ms)
                    Dim buf(1023) As Byte
                    While Now < Limite
                        s.ReadTimeout = Math.Max(1, CInt((Limite - Now).TotalMilliseconds))
                        Dim n As Integer
                        Try
                            n = s.Read(buf, 0, buf.Length)
                        Catch ex As IO.IOException
                            Exit While
                        End Try
                        If n = 0 Then Exit While
                        Recibido &= Latin1.GetString(buf, 0, n)
                        If Fin <> "" AndAlso Enmarcada(Recibido, Inicio, Fin, Respuesta) Then Return True
                    End While
                End Using

                If Enmarcada(Recibido, Inicio, Fin, Respuesta) Then Return True
                Mensaje = Id & ": respuesta incompleta de " & Ip & ":" & Puerto.ToString & " '" & Recibido & "'"
                Return False

            Catch ex As Exception
                Mensaje = Id & ": " & ex.Message
                Return False
            End Try
        End Function

        Private Shared Function Enmarcada(Texto As String, Inicio As String, Fin As String, ByRef Respuesta As String) As Boolean
            Dim i As Integer = 0
            If Inicio <> "" Then
                i = Texto.IndexOf(Inicio, StringComparison.Ordinal)
                If i < 0 Then Return False
                i += Inicio.Length
            End If
            Dim j As Integer = Texto.Length
            If Fin <> "" Then
                j = Texto.IndexOf(Fin, i, StringComparison.Ordinal)
                If j < 0 Then Return False
            End If
            Respuesta = Texto.Substring(i, j - i)
            Return True
        End Function

    End Class

End Namespace
