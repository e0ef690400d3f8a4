Imports System.Drawing
Imports System.Drawing.Drawing2D

''' <summary>Drawing helpers (a module: reached unqualified where SL.Dibujo is imported).</summary>
Public Module Dibujo

    ''' <summary>
    ''' Fills the rectangle with a gradient from Color1 to Color2 and writes Texto on it, its right end at X and its middle
    ''' at Y (Fuente: bold 14 by default; Pincel: white by default).
    ''' </summary>
    Public Sub RellenaEfectoGradiente(g As Graphics, Rectangulo As RectangleF, Color1 As Color, Color2 As Color, Modo As LinearGradientMode,
                                      Texto As String, X As Single, Y As Single, Optional Fuente As Font = Nothing, Optional Pincel As Brush = Nothing)
        If Rectangulo.Width <= 0 OrElse Rectangulo.Height <= 0 Then Return
        Using b As New LinearGradientBrush(Rectangulo, Color1, Color2, Modo)
            g.FillRectangle(b, Rectangulo)
        End Using
        If String.IsNullOrEmpty(Texto) Then Return
        Using f As New Font(FontFamily.GenericSansSerif, 14, FontStyle.Bold), formato As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
            g.DrawString(Texto, If(Fuente, f), If(Pincel, Brushes.White), X, Y, formato)
        End Using
    End Sub

End Module
