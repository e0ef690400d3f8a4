''' <summary>
''' A variable that FControl watches: a data block area of a type, or (t_Bizerba) a scale whose
''' "host:port" is in Nombre.
''' </summary>
Public Class __Variable

    ' The UI shows a type by its name without the "t_" prefix.
    Public Enum TiposDato
        t_Bit
        t_Byte
        t_Int
        t_DInt
        t_String
        t_Bizerba
    End Enum

    Public Property Nombre As String
    Public Property Variable As String
    Public Property DB As Integer
    Public Property Direccion As Integer
    ' For t_Bit, the bit number within the byte at Direccion.
    Public Property NumeroBytes As Integer
    Public Property Tipo As TiposDato
    Public Property Leer As Boolean
    Public Property Escribir As Boolean
    Public Property GenerarEventoLectura As Boolean
    Public Property Descripcion As String

    Public Sub New(Nombre As String, Variable As String, DB As Integer, Direccion As Integer, NumeroBytes As Integer, Tipo As TiposDato,
                   Leer As Boolean, Escribir As Boolean, GenerarEventoLectura As Boolean, Descripcion As String)
        Me.Nombre = Nombre
        Me.Variable = Variable
        Me.DB = DB
        Me.Direccion = Direccion
        Me.NumeroBytes = NumeroBytes
        Me.Tipo = Tipo
        Me.Leer = Leer
        Me.Escribir = Escribir
        Me.GenerarEventoLectura = GenerarEventoLectura
        Me.Descripcion = Descripcion
    End Sub

End Class
