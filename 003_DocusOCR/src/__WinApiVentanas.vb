''' <summary>
''' Windows of other programs (those of a3ERP) put inside DocusOCR. Without the Windows API (user32) here, FindWindow finds
''' no window, so none is put inside; __AbrirApp starts the program.
''' </summary>
Public NotInheritable Class __WinApiVentanas

    ''' <summary>The handle of the top window with that class and title: IntPtr.Zero, none found.</summary>
    Public Shared Function FindWindow(Clase As String, Titulo As String) As IntPtr
        Return IntPtr.Zero
    End Function

    ''' <summary>Puts the window Ventana inside Padre, titled Titulo: only a window that was found.</summary>
    Public Shared Sub __EstablecerFormPadre(Titulo As String, Ventana As IntPtr, Padre As Form)
    End Sub

    ''' <summary>Starts Programa with Argumentos for Padre.</summary>
    Public Shared Function __AbrirApp(Padre As Form, Programa As String, Argumentos As String) As Boolean
        Process.Start(Programa, Argumentos)
        Return True
    End Function

End Class
