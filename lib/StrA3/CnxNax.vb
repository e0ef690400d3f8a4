Imports DorriTix
Imports VALRITO.Data

''' <summary>The link with a3ERP of the session (DorriTix's __PridaTec) and the windows of a3ERP that DocusOCR opens.</summary>
Partial Public Class CnxNax

    ''' <summary>
    ''' The a3ERP link is given once at construction and cannot be replaced afterwards, and every
    ''' method below opens its window through it.
    ''' </summary>
    Public ReadOnly Property StrActiveX As __PridaTec

    Public Sub New(StrActiveX As __PridaTec)
        Me.StrActiveX = StrActiveX
    End Sub

#Region "Listas de a3ERP"

    Public Function ClientesNexusLista() As Boolean
        Return StrActiveX.Cliente.WinLista()
    End Function

    Public Function ProveedoresNexusLista() As Boolean
        Return StrActiveX.Proveedor.WinLista()
    End Function

    Public Function CuentasNexusLista() As Boolean
        ' Windows with no object of their own in the link are opened as a3ERP menu options run by
        ' name, and the result is whatever Ejecutar returns.
        Return StrActiveX.Opcion.Ejecutar("manCuentas")
    End Function

    Public Function BancosNexusLista() As Boolean
        ' Banks are the exception: they open through the link's own WinLista, given the Banco
        ' object, rather than through an option name.
        Return StrActiveX.WinLista(StrActiveX.Banco)
    End Function

    Public Function DocPagoNexusLista() As Boolean
        Return StrActiveX.Opcion.Ejecutar("manDocPago")
    End Function

    Public Function FormasPagoNexusLista() As Boolean
        Return StrActiveX.Opcion.Ejecutar("manFormaPag")
    End Function

    Public Function AsientosNexusLista() As Boolean
        Return StrActiveX.Opcion.Ejecutar("manApuntes")
    End Function

    ''' <summary>The offers of purchase (EsCompra) or of sale.</summary>
    Public Function OfeNexusLista(EsCompra As Boolean) As Boolean
        Return DocumentosLista("Oferta", EsCompra)
    End Function

    Public Function PedNexusLista(EsCompra As Boolean) As Boolean
        Return DocumentosLista("Pedido", EsCompra)
    End Function

    Public Function AlbNexusLista(EsCompra As Boolean) As Boolean
        Return DocumentosLista("Albaran", EsCompra)
    End Function

    Public Function FraNexusLista(EsCompra As Boolean) As Boolean
        Return DocumentosLista("Factura", EsCompra)
    End Function

    Public Function DepNexusLista(EsCompra As Boolean) As Boolean
        Return DocumentosLista("Deposito", EsCompra)
    End Function

    Private Function DocumentosLista(Documento As String, EsCompra As Boolean) As Boolean
        ' The option name is "man" plus the document plus "C" for purchase or "V" for sale, so
        ' FraNexusLista(True) runs "manFacturaC" and AlbNexusLista(False) runs "manAlbaranV".
        Return StrActiveX.Opcion.Ejecutar("man" & Documento & If(EsCompra, "C", "V"))
    End Function

#End Region

    ''' <summary>The companies of the user in the system database DbSistema, to choose one: its name, "" when none is chosen.</summary>
    Public Function EmpresaMostrarLista(DbSistema As IDb) As String
        ' The first column of each row is taken as the company name, trimmed, for the companies of
        ' the session's user, and the resulting array becomes the list's data source.
        Dim empresas = __Empresas.GetEmpresasUsuario(DbSistema, StrActiveX.Usuario).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)).Trim()).ToArray()
        Using f As New Form With {.Text = "Seleccione la empresa", .StartPosition = FormStartPosition.CenterParent, .Size = New Size(320, 300)}
            Dim lista As New ListBox With {.Name = "LEmpresas", .Dock = DockStyle.Fill, .DataSource = empresas}
            Dim aceptar As New Button With {.Name = "BAceptar", .Text = "Aceptar", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            ' A double-click presses the Aceptar button, whose OK DialogResult closes the form
            ' just as clicking it would.
            AddHandler lista.DoubleClick, Sub() aceptar.PerformClick()
            f.Controls.AddRange({lista, aceptar})
            f.AcceptButton = aceptar
            ' Any result other than OK, such as closing the window, gives the empty string.
            Return If(f.ShowDialog() = DialogResult.OK, CStr(lista.SelectedItem), "")
        End Using
    End Function

    ''' <summary>The screen of the VAT liquidation entry of the company whose database is Db.</summary>
    Public Function PantallaAsientoLiquidacion(Db As IDb) As Boolean
        Using f As New FormAsientoLiquidacion(Db)
            f.ShowDialog()
        End Using
        ' The result is True whatever happened in the form, so callers cannot tell whether an
        ' entry was generated.
        Return True
    End Function

End Class
