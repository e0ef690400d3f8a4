Imports DorriTix
Imports VALRITO.Data

''' <summary>
''' The session of DocusOCR with a3ERP: the link of DorriTix (__PridaTec) logged in with the user, password and company
''' of the setup, and the options of the setup that the documents follow.
''' </summary>
Partial Public Class __NE

    ''' <summary>Raised when the cached masters are dropped, so that what was filled from them is filled again.</summary>
    Public Event CacheActualizado()

    Public ReadOnly Property StrNax As CnxNax

    ''' <summary>While True, opening a company asks again for the user and password of a3ERP.</summary>
    Public Property SolicitarPassword As Boolean

    ''' <summary>The supplier's field that names its default article (for example PARAM1).</summary>
    Public ReadOnly Property CFG_CampoArtDefecto As String
    ''' <summary>The first reference of the supplier is its default article.</summary>
    Public ReadOnly Property CFG_BuscarPrimeraReferenciaProveedor As Boolean
    ''' <summary>Invoices are made as accounting invoices.</summary>
    Public ReadOnly Property CFG_EsContable As Boolean

    ''' <summary>
    ''' Logs in to a3ERP and opens Empresa ("" opens none). ForzarLogin asks for the password in a3ERP's login window
    ''' instead of using Password.
    ''' </summary>
    Public Sub New(Usuario As String, Password As String, ForzarLogin As Boolean, Empresa As String, SoloContabilidad As Boolean,
                   CampoArtDefecto As String, ComprobarOCR As Boolean, PrimeraReferenciaProveedor As Boolean)
        SolicitarPassword = ForzarLogin
        CFG_CampoArtDefecto = CampoArtDefecto
        CFG_BuscarPrimeraReferenciaProveedor = PrimeraReferenciaProveedor
        CFG_EsContable = SoloContabilidad
        StrNax = New CnxNax(New __PridaTec(Usuario, If(ForzarLogin, "[Preguntar]", Password), Empresa))
        AddHandler StrNax.StrActiveX.CambiandoEmpresa, AddressOf CambiandoEmpresa
    End Sub

    ''' <summary>The database of the open company.</summary>
    Public ReadOnly Property DbEmpresa As IDb
        Get
            Return StrNax.StrActiveX.DbEmpresa
        End Get
    End Property

    ''' <summary>Drops the cached suppliers and customers (read again at the next search) and raises CacheActualizado.</summary>
    Public Sub ActualizarCache()
        StrNax.StrActiveX.Proveedor.ActualizarCache()
        StrNax.StrActiveX.Cliente.ActualizarCache()
        RaiseEvent CacheActualizado()
    End Sub

    ''' <summary>Closes the company and the windows of a3ERP opened from the session.</summary>
    Public Sub Desconectar()
        StrNax.StrActiveX.Dispose()
    End Sub

    ''' <summary>While SolicitarPassword, a company is opened only after the user and password are given again.</summary>
    Private Sub CambiandoEmpresa(sender As Object, e As __PridaTec.CambiandoEmpresaEventArgs)
        If Not SolicitarPassword OrElse String.IsNullOrWhiteSpace(e.Empresa) Then Return
        Using f As New DxFW.Dialogs.FrmSimpleLogin(StrNax.StrActiveX.Usuario, "", "a3ERP")
            If f.ShowDialog() <> DialogResult.OK Then
                e.Cancel = True
            ElseIf Not StrNax.StrActiveX.EnlaceLogIn(f.User, f.Password) Then
                Throw New Exception("a3ERP: Login incorrecto de: " & f.User)
            End If
        End Using
    End Sub

End Class
