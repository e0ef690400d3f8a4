''' <summary>A window that lists messages, one a line, closed with its button.</summary>
Public Class FListaMensajes
    Inherits System.Windows.Forms.Form

    Private ReadOnly Lista As New ListBox
    Private ReadOnly BCerrar As New Button

    Public Sub New()
        Text = "Mensajes"
        Size = New Size(600, 400)
        StartPosition = FormStartPosition.CenterParent
        Lista.Dock = DockStyle.Fill
        Lista.Font = New Font(FontFamily.GenericMonospace, 9)
        Lista.HorizontalScrollbar = True
        Lista.IntegralHeight = False
        BCerrar.Text = "&Cerrar"
        BCerrar.Dock = DockStyle.Bottom
        BCerrar.DialogResult = DialogResult.OK
        Controls.Add(Lista)
        Controls.Add(BCerrar)
        AcceptButton = BCerrar
        CancelButton = BCerrar
    End Sub

    ''' <summary>Whether any line has been added (the lines a process writes are its faults).</summary>
    Public ReadOnly Property HayErrores As Boolean
        Get
            Return Lista.Items.Count > 0
        End Get
    End Property

    ''' <summary>Adds a line at the end; with Refrescar, a window already shown repaints it at once.</summary>
    Public Sub NuevaLinea(Texto As String, Optional Refrescar As Boolean = False)
        Lista.Items.Add(Texto)
        Lista.TopIndex = Lista.Items.Count - 1
        If Refrescar AndAlso Visible Then Lista.Refresh()
    End Sub

End Class
