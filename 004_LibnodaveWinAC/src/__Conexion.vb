''' <summary>
''' A PLC endpoint: a display name, the IP address and ISO-on-TCP port, and the CPU's rack and slot.
''' </summary>
Public Class __Conexion

    Public Property Nombre As String
    Public Property IP As String
    Public Property Puerto As Integer
    Public Property Rack As Integer
    Public Property Slot As Integer

    Public Sub New(Nombre As String, IP As String, Puerto As Integer, Rack As Integer, Slot As Integer)
        Me.Nombre = Nombre
        Me.IP = IP
        Me.Puerto = Puerto
        Me.Rack = Rack
        Me.Slot = Slot
    End Sub

End Class
