/*
 * Wraps an a3ERP ActiveX automation session. The constructor logs in through the Enlace object and
 * opens a company. The class then hands out lazily built helpers for invoices, orders, portfolio,
 * banks, articles, customers, suppliers and company tables, all bound to this instance. Company
 * changes follow one sequence: normalise the name, raise the cancellable CambiandoEmpresa, end the
 * current link and drop the cached helpers, open the new company, then raise EmpresaCambiada. SQL
 * Server connection strings are built from the parameters the Enlace reports plus the password
 * kept from login. Nested types wrap VALRITO master tables, the invoice document and the
 * customer/supplier master, which has an in-memory search cache.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.Linq;
using System.Windows.Forms;
using a3ERPActiveX;

using DxFW.Dialogs;
using VALRITO;
using VALRITO.Data;
using VALRITO.Data.Model;
using VALRITO.Log;
using static VALRITO.Sys.Info;
using VALRITO.Types;

using SqlServerCnn = DbConnectorSqlServer.SqlServerCnn;


namespace DorriTix
{
    /// <summary>
    /// <para><b>__PridaTec</b> trabaja <b>contra</b> la dll: <b>Interop.a3ERPActiveX.dll</b></para>
    /// <para>Carga las referencias necesarias de <b>__PridaTec</b> a <b>a3ERP_ActiveX</b> para poder acceder a las opciones del programa: maestros, tablas, documentos, etc...</para>
    /// <para>Desde <b>__PridaTec</b> se configura la empresa, y arranca <b>a3ERP_ActiveX</b>.</para>
    /// <para>Con esta clase podremos acceder a Articulo, Banco, Cartera, Cliente, FacturaC, FacturaV, Pedido, Proveedor, Setup...</para>
    /// <remarks>Variables globales en "__PridaTec" empiezan por "_" 
    /// Ej.:_tables._proveedor._cliente._cartera._articulo</remarks>
    /// </summary>
    public class __PridaTec : IDisposable
    {
        #region Configuracion

        /// <summary>
        /// Company-bound helpers are created on first use and set back to null by
        /// ReiniciarVariablesEmpresa. After a company change, the next access builds them again
        /// against the new company's connection.
        /// </summary>
        private __Tables _tables;
        private __Factura _facturaV;
        private __Factura _facturaC;
        private __Factura _facturaContableV;
        private __Factura _facturaContableC;

        /// <summary>
        /// Built lazily with this instance so every table wrapper can reach DbEmpresa.
        /// ReiniciarVariablesEmpresa clears _tables, so this property does not hand out wrappers
        /// built for the previous company.
        /// </summary>
        public __Tables Tables 
        { 
            get
            {
                if (_tables == null) 
                { 
                    _tables = new __Tables(this); 
                } 
                return _tables; 
            } 
        }
        
        /// <summary>
        /// The four invoice helpers differ only in the flags passed to __Factura. FacturaV and
        /// FacturaContableV pass esCompra false, the C variants pass true, and the Contable pair
        /// also passes true for the accounting flag.
        /// </summary>
        public __Factura FacturaV { get { if (_facturaV == null) _facturaV = new __Factura(this, false, false); return _facturaV; } }
        public __Factura FacturaC { get { if (_facturaC == null) _facturaC = new __Factura(this, true, false); return _facturaC; } }
        public __Factura FacturaContableV { get { if (_facturaContableV == null) _facturaContableV = new __Factura(this, false, true); return _facturaContableV; } }
        public __Factura FacturaContableC { get { if (_facturaContableC == null) _facturaContableC = new __Factura(this, true, true); return _facturaContableC; } }

        /// <summary>
        /// CambiandoEmpresa is raised before the current link is ended, and a handler can stop the
        /// switch through Cancel. EmpresaCambiada is raised once the new company is open and
        /// carries the name the Enlace reports.
        /// </summary>
        public event EventHandler<CambiandoEmpresaEventArgs> CambiandoEmpresa;
        public event EventHandler<EmpresaCambiadaEventArgs> EmpresaCambiada;

        /// <summary>
        /// Read in the constructor before login. It decides the exception mode, whether the
        /// progress bar is hidden, and the company that "[Default]" resolves to.
        /// </summary>
        public __Setup Setup { get; private set; }

        /// <summary>
        /// Unlike the company helpers, _Opcion, _dbSistema and _empresas survive a company change.
        /// Among the connections, ReiniciarVariablesEmpresa resets only _dbEmpresa.
        /// </summary>
        private __Opcion _Opcion;
        private IDb _dbSistema;
        private IDb _dbEmpresa;
        private __Empresas _empresas;

        /// <summary>
        /// Lanza maestros (WinLista)
        /// </summary>
        public __Opcion Opcion { get { if (_Opcion == null) _Opcion = new __Opcion(this); return _Opcion; } }


        /// <summary>
        /// Se obtiene con el formato: 
        /// Server=tcp:servidor\nombre_instancia,1433;Database=nombre_base_de_datos;User=nombre_usuario_sql;Password=********;Encrypt=False
        /// </summary>
        public string CadenaConexionSistema
        {
            // The server comes from element 3 of the active company's ParamConexion and the
            // database from BaseDatosSistema. The password is the one stored by EnlaceLogIn, so it
            // is empty until a login succeeds in this instance. Each read calls into the Enlace
            // again.
            get
            {
                string s = ServidorSistema("");
                string d = BaseDatosSistema;
                return $"Server={s};Database={d};User={Usuario};Password={_password};Encrypt=False";
            }
        }


        /// <summary>
        /// Se obtiene con el formato: 
        /// Server=tcp:servidor\nombre_instancia,1433;Database=nombre_base_de_datos;User=nombre_usuario_sql;Password=********;Encrypt=False
        /// </summary>
        public string CadenaConexionEmpresa
        {
            // Uses elements 4 and 5 of ParamConexion for the active company. Because the result
            // follows the active company, DbEmpresa has to be rebuilt after a switch, which
            // EnlaceIniciar and ReiniciarVariablesEmpresa arrange by nulling _dbEmpresa.
            get
            {
                string s = ServidorEmpresa();
                string d = BaseDatos();
                return $"Server={s};Database={d};User={Usuario};Password={_password};Encrypt=False";
            }
        }

        /// <summary>
        /// Conexión con el sistema
        /// </summary>
        public IDb DbSistema
        {
            get
            {
                // The connection is created once and then reused for every later read.
                if (_dbSistema == null)
                {
                    // Without a logged-in Enlace user the getter returns null and caches nothing,
                    // so a read after login builds the connection.
                    if (string.IsNullOrWhiteSpace(Usuario)) 
                        return null;

                    var cs = CadenaConexionSistema;
                    _dbSistema = new SqlServerCnn(cs);
                }
                return _dbSistema;
            }
            // An injected system connection is kept until reassigned, because no company change
            // clears _dbSistema.
            set { _dbSistema = value; }
        }

        /// <summary>
        /// Conexión con la empresa
        /// </summary>
        public IDb DbEmpresa
        {
            get
            {
                // Cached per company: EnlaceIniciar and ReiniciarVariablesEmpresa null the field,
                // so the next read picks up the new company's server and database.
                if (_dbEmpresa == null)
                {
                    if (string.IsNullOrWhiteSpace(Usuario))
                        return null;

                    var cs = CadenaConexionEmpresa;
                    _dbEmpresa = new SqlServerCnn(cs);
                }
                return _dbEmpresa;
            }
            // An injected company connection lasts only until the next company change, which drops
            // it.
            set { _dbEmpresa = value; }
        }

        /// <summary>
        /// Created once and, unlike the company helpers, never reset by a company change.
        /// </summary>
        public __Empresas Empresas
        {
            get
            {
                if (_empresas == null)
                {
                    _empresas = new __Empresas(this);
                }
                return _empresas;
            }
        }


        private __Pedido _pedidoV;
        private __Pedido _pedidoC;
        private __Cartera _cartera;
        private __Banco _banco;
        private __Articulo _articulo;
        private string _password;
        private __Tercero _proveedor;
        private __Tercero _cliente;

        public __Pedido PedidoV { get { if (_pedidoV == null) _pedidoV = new __Pedido(this, false); return _pedidoV; } }
        public __Pedido PedidoC { get { if (_pedidoC == null) _pedidoC = new __Pedido(this, true); return _pedidoC; } }
        public __Cartera Cartera { get { if (_cartera == null) _cartera = new __Cartera(this); return _cartera; } }
        public __Banco Banco { get { if (_banco == null) _banco = new __Banco(this); return _banco; } }
        public __Articulo Articulo { get { if (_articulo == null) _articulo = new __Articulo(this); return _articulo; } }

        public Enlace Enlace { get; private set; }

        public bool HayEmpresaActiva
        {
            get
            {
                // Reads the Enlace directly instead of going through EmpresaActiva. Because of
                // that it never passes through EnlaceValido and never triggers a reconnect.
                return !string.IsNullOrWhiteSpace(Enlace?.EmpresaActiva);
            }
        }

        /// <summary>
        /// Obtiene el usuario autenticado en Enlace o cadena vacía si no lo está
        /// </summary>
        public string Usuario
        {
            get
            {
                // Empty rather than null when there is no Enlace. DbSistema, DbEmpresa and
                // EnlaceValido all test this value for a logged-in session.
                return Enlace?.Usuario ?? string.Empty;
            }
        }

        public bool EnlaceActivo
        {
            get
            {
                // True only for eEnlaceActiva. EnlaceValido also accepts eEnlaceConectada, the
                // state that EnlaceConectado checks.
                return Enlace?.Estado == EstadoEnlace.eEnlaceActiva;
            }
        }

        public bool OmitirMensajes { get; set; }


        /// <summary>
        /// Comprueba que el Enlace esté conectado y si no lo está conecta con la empresa que lo estaba 
        /// (útil en caso de desconexión en instancia de servidor)
        /// </summary>
        public bool EnlaceValido
        {
            get
            {
                /// Comprobación de usuario logado. La instancia debe tener un login iniciado aunque sea heredado en caso de derivar a linea de comandos
                if (string.IsNullOrWhiteSpace(Usuario))
                {
                    Logger.Debug($"--> {nameof(EnlaceValido)} get: No hay usuario activo");
                    return false;
                }


                // Either eEnlaceConectada or eEnlaceActiva counts as a usable link. Any other
                // state falls through to the reconnect attempt below.
                bool ok = EnlaceConectado || EnlaceActivo;
                if (ok) return true;

                // Reconnecting needs the company recorded by an earlier successful switch. With
                // none recorded there is nothing to restore, so the link counts as invalid.
                if (string.IsNullOrWhiteSpace(EmpresaIniciada))
                    return false;
                
                // Se desconectó la conexión de automatización
                string empresaIniciada = EmpresaIniciada;
                // Clearing EmpresaIniciada first is what stops recursion. CambiarEmpresa reads
                // EmpresaActiva, which calls this getter again. With the name now empty, that
                // inner call returns false at the check above instead of starting another
                // reconnect. EmpresaActiva therefore yields an empty string and the switch
                // proceeds as a fresh start.
                EmpresaIniciada = string.Empty;
                // On success, LanzarEventoEmpresaCambiada has already refilled EmpresaIniciada. If
                // the switch returned false, threw, or left the name empty, the finally puts the
                // old name back so a later check can retry. An exception from CambiarEmpresa still
                // reaches the caller.
                try { return CambiarEmpresa(empresaIniciada); }
                finally { if (string.IsNullOrWhiteSpace(EmpresaIniciada)) EmpresaIniciada = empresaIniciada; }

            }
        }

        /// <summary>
        /// Devuelve el usuario de a3ERP que tiene esta sesión de automatización
        /// </summary>
        public string EnlaceUsuario => Enlace?.Usuario;

        /// <summary>
        /// Indica si el enlace está conectado en el servidor a3ERP
        /// </summary>
        public bool EnlaceConectado
        {
            get
            {
                return Enlace?.Estado == EstadoEnlace.eEnlaceConectada;
            }
        }

        public bool EmpresaConectada
        {
            get
            {
                // Reading this property does more than check state. EmpresaActiva may reconnect
                // through EnlaceValido, and DbEmpresa.Connect() is called, so it touches the
                // database. A null DbEmpresa, when no user is logged in, makes it false.
                return EnlaceActivo && !string.IsNullOrWhiteSpace(EmpresaActiva) && DbEmpresa?.Connect() == true;
            }
        }

        public string Conexion => Enlace?.Conexion;
        public string ConexionSistema => Enlace?.ConexionSistema;



        public bool WinFormsVerBarraDeProgreso
        {
            get
            {
                // False when there is no Enlace. The setter writes straight to the Enlace that the
                // constructor creates.
                return Enlace?.VerBarraDeProgreso ?? false;
            }
            set
            {
                Enlace.VerBarraDeProgreso = value;
            }
        }

        /// <summary>
        /// Metodo static que convierte un variant en array de strings
        /// </summary>
        /// <param name="e">Variant. El elemento 0 contiene el número de elementos</param>
        /// <param name="indiceObjeto">Indice</param>
        public static string[] ObtenerStringArray(dynamic e, int indiceObjeto = -1)
        {
            // Element 0 of the variant holds the count and the items follow from index 1. For
            // example, a variant [2, "A", "B"] becomes {"A", "B"}. A null variant, or a count of
            // zero or less, gives null rather than an empty array.
            if (e == null) return null;
            int length = e[0];
            if (length <= 0) return null;
            var str = new string[length];
            for (int i = 0; i < length; i++)
            {
                // With indiceObjeto set, each item is itself indexable and only that column is
                // taken. ListaMaestros passes 0, so items [["X", …], ["Y", …]] give {"X", "Y"}.
                if (indiceObjeto < 0)
                    str[i] = e[i + 1].ToString();
                else
                    str[i] = e[i + 1][indiceObjeto].ToString();
            }
            return str;
        }


        /// <summary>
        /// Set only by LanzarEventoEmpresaCambiada, from the company the Enlace reports, and
        /// cleared by ReiniciarVariablesEmpresa. EnlaceValido uses it to reopen that company when
        /// the automation link drops.
        /// </summary>
        public string EmpresaIniciada { get; private set; }

        /// <summary>
        /// Empresa activa
        /// </summary>
        public string EmpresaActiva
        {
            get
            {
                try
                {
                    // Goes through EnlaceValido first, so a read can reconnect to EmpresaIniciada.
                    // Any exception during that is swallowed and reported as no active company.
                    return EnlaceValido ? Enlace?.EmpresaActiva : string.Empty;
                }
                catch { return string.Empty; }
            }
            // Assigning runs the full CambiarEmpresa sequence, including both events, and discards
            // its boolean result. Failures that throw still reach the caller.
            set { CambiarEmpresa(value); }
        }

        public string[] ParamConexion(string empresa)
        {
            // A blank name means the active company, and resolving it may itself reconnect through
            // EmpresaActiva.
            if (string.IsNullOrWhiteSpace(empresa)) 
                empresa = EmpresaActiva;

            dynamic paramConexion = Enlace?.ParamConexion(empresa);
            // Only the first seven entries are copied, as strings. Within this class, index 3
            // feeds ServidorSistema, index 4 ServidorEmpresa and index 5 BaseDatos.
            int l = 7;
            var param = new string[l];
            for (int i = 0; i < l; i++) param[i] = paramConexion[i].ToString();
            return param;
        }

        public string ServidorSistema(string empresa)
        {
            return ParamConexion(empresa)[3];
        }

        /// <summary>
        /// Passes an empty name, which ParamConexion turns into the active company.
        /// </summary>
        public string ServidorEmpresa()
        {
            return ServidorEmpresa("");
        }

        public string ServidorEmpresa(string empresa)
        {
            return ParamConexion(empresa)[4];
        }

        public string BaseDatosSistema
        {
            get
            {
                // Parses the system connection string that the Enlace reports, not ParamConexion.
                // An empty string gives an empty name.
                string conexion = ConexionSistema;
                if (string.IsNullOrWhiteSpace(conexion))
                    return string.Empty;

                // The key is "Initial Catalog=" when present, otherwise "Database=". The value is
                // taken up to the ";" delimiter and trimmed. For example, "Data Source=S;Initial
                // Catalog=SYS;User ID=u" yields "SYS".
                string param = "Initial Catalog=";
                if (!conexion.Contains(param))
                    param = "Database=";
                
                return conexion.GetSubstring(param, ";", StringComparison.InvariantCultureIgnoreCase).Trim();
            }
        }

        /// <summary>
        /// Element 5 of ParamConexion for the active company. The overload below reads the same
        /// element for a named company.
        /// </summary>
        public string BaseDatos()
        {
            return ParamConexion("")[5];
        }

        public string BaseDatos(string empresa)
        {
            return ParamConexion(empresa)[5];
        }

        /// <summary>
        /// Takes column 0 of each entry in the master list. ListaEmpresas takes each company entry
        /// whole, and both give null when the count is zero or less.
        /// </summary>
        public string[] ListaMaestros { get { return ObtenerStringArray(Enlace.ListaMaestros(), 0); } }
        public string[] ListaEmpresas { get { return ObtenerStringArray(Enlace?.Empresas()); } }
        public bool MultiEmpresaActiva { get { return Empresas.EsMultiempresa(); } }
        /// <summary>
        /// Null when there is no Enlace, which makes Version_Major 0.
        /// </summary>
        public string Version { get { return Enlace?.Versiona3ERP(); } }
        public int Version_Major
        {
            get
            {
                // Splits off the first dot-separated part of the version text and converts it to
                // int, so a version starting "14." gives 14. An empty version gives 0. __Factura
                // enables drafts only from major version 14.
                string v = Version;
                if (string.IsNullOrWhiteSpace(v)) return 0;
                return Text.GetFirstValue(ref v, ".", StringComparison.CurrentCulture).ToInt();
            }
        }
        #endregion



        #region Funciones

        #region Constructor de la no se que clase

        /// <summary>
        /// Contructor de una clase... realiza la conexion con a3ERP
        /// </summary>
        /// <param name="usuario">Usuario del programa a3ERP</param>
        /// <param name="password">Clave del programa a3ERP</param>
        /// <param name="empresa">Empresa desde la que queremos trabajar</param>
        public __PridaTec(string usuario = "", string password = "[Preguntar]", string empresa = "[Default]")
        {
            // An x86-only ActiveX interop loads only in a 32-bit process, so construction fails fast
            // here instead of failing later at the first COM call.
            if (VALRITO.Sys.Info.OS.Is64bitsProcess && typeof(EnlaceClass).Assembly.GetName().ProcessorArchitecture == System.Reflection.ProcessorArchitecture.X86)
                throw new Exception("A3ErpActiveX solo funciona en programas de 32 bits");


            // Setup has to exist before the Enlace is configured and before CambiarEmpresa runs.
            // It supplies the exception mode, the progress-bar choice and the default company.
            Setup = new __Setup();

            Enlace = new EnlaceClass(); 

            if (Setup.RaiseOnException) Enlace.RaiseOnException = true;
            if (Setup.OcultarBarraProgreso) Enlace.VerBarraDeProgreso = false;

            // The "[Preguntar]" marker in the user name counts as no user. Either no user, or the
            // default "[Preguntar]" password, shows the login form prefilled with what was given.
            // Only a full user and password pair logs in without a dialog, and a rejected pair
            // throws with the user name.
            if(usuario == "[Preguntar]") usuario = string.Empty;

            if (string.IsNullOrWhiteSpace(usuario) || password == "[Preguntar]")
            {
                if (!ShowLoginForm(usuario, password))
                    throw new Exception("Login cancelado");
            }
            else
            {
                if (!EnlaceLogIn(usuario, password))
                    throw new Exception("a3ERP: Login incorrecto de: " + usuario);
            }

            // The default "[Default]" resolves to Setup.EmpresaDefecto in ArreglaNombreEmpresa.
            // "[Select]" and "[Active]" pick the company through SelecEmpresa or
            // SelecEmpresaActiva instead of by name.
            CambiarEmpresa(empresa);
        }

        bool ShowLoginForm(string usuario, string password)
        {
            // Cancelling the dialog returns false, which the constructor turns into "Login
            // cancelado". Credentials rejected by EnlaceLogIn throw here, so the form is not shown
            // a second time.
            Logger.Debug($"--> ShowLoginForm('{usuario}', ****)");
            var f = new FrmSimpleLogin(usuario, password, "a3ERP");
            if (f.ShowDialog() != DialogResult.OK) 
                return false;

            if (EnlaceLogIn(f.User, f.Password))
                return true;
            else
                throw new Exception("Login incorrecto a a3ERP");
        }
        public bool EnlaceLogIn(string usuario, string password)
        {
            if (!string.IsNullOrWhiteSpace(usuario))
            {
                // A blank user returns false without calling the ActiveX. The password is kept
                // only after a successful login, because both connection strings reuse it.
                if (Enlace.LoginUsuario(usuario, password)) 
                {
                    _password = password;
                    return true; 
                }
            }
            return false;
        }

        public static bool TodoOk(Enlace enlace, string info = "")
        {
            // In raising mode the ActiveX reports errors as exceptions, so there is no flag to
            // check here. In either mode this method returns true or throws; it never returns
            // false.
            if (enlace.RaiseOnException)
                return true;

            if (enlace.bError)
            {
                // The message joins code and text, with the optional context on a new line. For
                // example, code 5, text "X" and info "Enlace.Iniciar(E1)" give "5,
                // X\nEnlace.Iniciar(E1)".
                int errorCode = enlace.nError;
                string mensaje = enlace.sMensaje; 

                if (!string.IsNullOrWhiteSpace(info)) 
                    info = "\n" + info; 
                else 
                    info = string.Empty;

                // The exception mode is switched on and straight back off before throwing, which
                // leaves the Enlace in non-raising mode.
                enlace.RaiseOnException = true;
                enlace.RaiseOnException = false;
                throw new Exception($"{errorCode}, {mensaje}{info}");
            }

            return true;
        }


        /// <summary>
        /// Metodo que controla errores en la conexion
        /// </summary>
        public bool TodoOk(string info = "") 
        { 
            // Checks this session's Enlace with the same rules as the static overload.
            return TodoOk(Enlace, info); 
        }


        
        /// <summary>
        /// Método que realiza la conexion correcta a una empresa
        /// </summary>
        /// <param name="empresa">Empresa</param>
        bool EnlaceIniciar(string empresa)
        {
            // The company connection depends on the company, so it is dropped before the switch
            // and rebuilt on the next DbEmpresa read.
            _dbEmpresa = null;

            Logger.Debug($"--> {nameof(EnlaceIniciar)}({empresa})");
            Enlace.Iniciar(empresa);
            bool ok = TodoOk($"{nameof(Enlace)}.{nameof(Enlace.Iniciar)}({empresa})");

            // The active company is read back and compared case-insensitively with the request.
            // Asking for "e1" when "E1" becomes active succeeds; any other result throws with both
            // names.
            string empresaActiva = EmpresaActiva;
            if (empresa.Equals(empresaActiva, StringComparison.CurrentCultureIgnoreCase))
                return ok;

            throw new Exception($"Error conectando a la empresa: {empresa}. Empresa activa: {empresaActiva}");

        }


        #endregion

        /// <summary>
        /// Abre la lista de a3ERP del maestro indicado
        /// </summary>
        /// <param name="maestro">Maestro</param>
        public bool WinLista(__Maestro maestro)
        {
            // Launches the list through Opcion with the master's window code, for example
            // "manClientes" for a customer __Tercero.
            return Opcion.Ejecutar(maestro.ManTipoMaestro);
        }

        /// <summary>
        /// Abre la ventana de a3ERP para editar los datos de un pedido del tipo/empresa seleccionado
        /// </summary>
        /// <param name="id">Id del pedido</param>
        /// <param name="esCompra">True=Pedido de compra, false=Pedido de venta</param>
        /// <returns>True Si se produce un cambio (se genera o modifica algún valor en la base de datos) </returns>
        public bool WinPedidoEditar(int id, bool esCompra)
        {
            // Uses the cached purchase or sales order helper, so the window works against
            // whichever company is active at the time.
            if (esCompra)
                return PedidoC.WinEditar(id);
            else
                return PedidoV.WinEditar(id);
        }

        /// <summary>
        /// Abre la ventana de a3ERP para editar los datos de una factura del tipo/empresa seleccionado
        /// </summary>
        /// <param name="id">Id de la factura</param>
        /// <param name="esCompra">True=Factura de compra, false=Factura de venta</param>
        /// <param name="esContable">True=Factura contable (gestión), false=Factura estándar</param>
        /// <returns>True Si se produce un cambio (se genera o modifica algún valor en la base de datos) </returns>
        public bool WinFacturaEditar(int id, bool esCompra, bool esContable)
        {
            // The two flags select one of the four cached helpers. For example, esContable true
            // with esCompra false uses FacturaContableV, whose window code is "manFacturaContaV".
            if (esContable)
            {
                if (esCompra)
                    return FacturaContableC.WinEditar(id);
                else
                    return FacturaContableV.WinEditar(id);
            }
            else
            {
                if (esCompra)
                    return FacturaC.WinEditar(id);
                else
                    return FacturaV.WinEditar(id);
            }
        }


        /// <summary>
        /// Cierra todas las ventanas del a3 comandadas
        /// </summary>
        /// <returns></returns>
        public bool CerrarVentanas()
        {
            try
            {
                Logger.Debug($"{nameof(CerrarVentanas)}()");
                // Failures are logged and the logger's result is returned instead of propagating,
                // so EnlaceAcabar still goes on to end the link.
                Enlace?.CerrarVentanas();
                return true;
            }
            catch (Exception e)
            {
                return Logger.Error(e);
            }
        }

        public bool CerrarEmpresa()
        {
            // With no active company there is nothing to close. Otherwise, the changing event with
            // an empty name ends the link and clears the helpers. The changed event then records
            // EmpresaIniciada from what EmpresaActiva reports.
            if (string.IsNullOrWhiteSpace(EmpresaActiva))
                return true;

            if (!LanzarEventoCambiandoEmpresa(string.Empty))
                return false;

            return LanzarEventoEmpresaCambiada();
        }

        /// <summary>
        /// Cierra el objeto encargado de la conexion... 
        /// NOTA: No cierra los posibles formularios abiertos, si estos se cierran... de mala manera a3 da el error y muestra: Cliente deshabilitado.
        /// </summary>
        bool EnlaceAcabar()
        {
            Logger.Debug($"--> {nameof(EnlaceAcabar)}()");

            // Windows are closed first, then the cached state, then the Enlace itself.
            // EmpresaIniciada is cleared in the middle step, so EnlaceValido cannot reconnect to
            // this company afterwards.
            CerrarVentanas();

            ReiniciarVariablesEmpresa();

            Logger.Debug("--> Acabando enlace");
            Enlace?.Acabar();
            Logger.Debug("--> Enlace acabado");

            return true;
        }

        /// <summary>
        /// Pone a null las variables globales de la clase
        /// </summary>
        private bool ReiniciarVariablesEmpresa()
        {
            // Clears the company connection, every company-bound helper and EmpresaIniciada.
            // Setup, Opcion, Empresas and DbSistema are left as they are.
            _dbEmpresa = null;

            _tables = null;
            EmpresaIniciada = string.Empty;
            _cartera = null;
            _articulo = null;
            _banco = null;
            _cliente = null;
            _proveedor = null;
            _pedidoC = null;
            _pedidoV = null;
            _facturaC = null;
            _facturaV = null;
            _facturaContableC = null;
            _facturaContableV = null;

            return true;
        }

        /// <summary>
        /// Activa la empresa que haya activa en ese momento y activa el Enlace
        /// </summary>
        public bool SeleccionarEmpresaActiva()
        {
            Logger.Debug("----> Seleccionando empresa activa");

            // Handlers see "[Active]" as the target because the real name is known only after
            // SelecEmpresaActiva. EmpresaCambiada later reports the company actually opened.
            if (!LanzarEventoCambiandoEmpresa("[Active]"))
                return false;

            // A false from the ActiveX, or a missing Enlace, ends the call here after the changing
            // event has already closed the previous company.
            bool b = (Enlace?.SelecEmpresaActiva() ?? false);
            if (!b)
                return false;

            if (TodoOk())
                return LanzarEventoEmpresaCambiada();
            else
                return Logger.Error("Error SeleccionarEmpresaActiva", true, true);
        }




        /// <summary>
        /// Muestra el formulario de selección de empresa de a3ERP y activa el Enlace
        /// </summary>
        public bool WinFormSeleccionarEmpresa()
        {
            Logger.Debug("----> Seleccionando empresa formulario a3ERP");

            // Handlers see "[Select]" because the user picks the company in the a3ERP form. The
            // chosen name is reported by EmpresaCambiada.
            if (!LanzarEventoCambiandoEmpresa("[Select]"))
                return false;

            // If the user dismisses the selection form or the ActiveX returns false, the method
            // returns false. The previous company is already closed at that point.
            bool b = (Enlace?.SelecEmpresa() ?? false);
            if (!b)
                return false;

            if(TodoOk())
                return LanzarEventoEmpresaCambiada();
            else
                return Logger.Error("Error WinFormSelecEmpresa", true, true);
        }

        public bool EliminarRecordatorioPassword()
        {
            // Returns true whether or not an Enlace exists to receive the call.
            Enlace?.EliminarRecordatorioClave();
            return true;
        }

        string ArreglaNombreEmpresa(string empresa)
        {
            // Null or blank becomes empty, which CambiarEmpresa treats as a request to close the
            // company.
            if (string.IsNullOrWhiteSpace(empresa))
                empresa = string.Empty;
            else
                empresa = empresa.Trim();

            // "[Defecto]" is rewritten first so both spellings resolve to Setup.EmpresaDefecto.
            // The Replace calls are case-sensitive, while the comparison is not.
            empresa = empresa.Replace("[Defecto]", "[Default]");

            if (empresa.Equals("[Default]", StringComparison.CurrentCultureIgnoreCase))
            {
                Logger.Debug($"--> EmpresaActiva = '{empresa}' --> '{Setup.EmpresaDefecto}'");
                empresa = Setup.EmpresaDefecto;
            }

            // These rewrites run after the default lookup, so a default company configured as
            // "[Seleccionar]" still becomes "[Select]". For example, " [Activa] " trims and
            // becomes "[Active]".
            empresa = empresa.Replace("[Seleccionar]", "[Select]");
            empresa = empresa.Replace("[Activa]", "[Active]");

            return empresa;
        }

        bool LanzarEventoCambiandoEmpresa(string empresa)
        {
            /// Lanzamos el evento que nos indica que se va a cambiar de empresa
            var e = new CambiandoEmpresaEventArgs { Empresa = empresa };
            // Handlers run before anything is closed, so setting Cancel leaves the current company
            // untouched.
            OnCompanyChanging(e);
            if (e.Cancel)
            {
                Logger.Debug("--> Cambio de empresa cancelado en el evento");
                return false;
            }

            try
            {
                // An open company is ended through EnlaceAcabar; with none, only the cached
                // helpers are cleared. Reading EmpresaActiva here may itself attempt a reconnect
                // through EnlaceValido.
                if (!string.IsNullOrWhiteSpace(EmpresaActiva))
                    EnlaceAcabar();
                else
                    ReiniciarVariablesEmpresa();

                return true;
            }
            catch (Exception ex)
            {
                // Errors while closing are logged, and the logger's boolean becomes the result.
                return Logger.Error(ex);
            }
        }

        bool LanzarEventoEmpresaCambiada()
        {
            /// Lanzamos el evento que nos indica que se ha cambiado de empresa
            EmpresaIniciada = EmpresaActiva;

            // EmpresaIniciada comes from the Enlace rather than from the requested name, so
            // "[Select]" and "[Active]" requests record the company actually opened.
            Logger.Debug($"--> Cambio de empresa activa: '{EmpresaIniciada}'");
            var e = new EmpresaCambiadaEventArgs { Empresa = EmpresaIniciada };
            OnCompanyChanged(e);

            return true;
        }

        /// <summary>
        /// Comprueba si está lleno un campo
        /// </summary>
        /// <param name="campo">Nombre del campo a comprobar</param>
        /// <param name="valor">Valor del campo a comprobar</param>
        /// <returns>True si el campo puede ser añadido y grabado</returns>
        public static bool PuedoAsignar(string campo, object valor)
        {
            // A blank field name is never assignable, and any non-blank value always is.
            if (string.IsNullOrWhiteSpace(campo))
                return false;

            if (!string.IsNullOrWhiteSpace(Text.ToStringNullSafe(valor)))
                return true;

            // Only an empty value reaches this point. For the listed codes, compared upper-cased,
            // an empty value is refused; for any other field it is accepted. Examples: ("nomcli",
            // "") gives false, ("OBSERVACIONES", "") gives true, ("NOMCLI", "X") gives true.
            string campoMayusculas = campo.ToUpper();

            switch (campoMayusculas)
            {
                case "CODBAN": return false;
                case "FORPAG": return false;
                case "DOCPAG": return false;
                case "CODPROVI": return false;
                case "TIPOCONT": return false;
                case "E_MAIL": return false;
                case "NOMCLI": return false;
                case "NIFCLI": return false;
                case "DIRCLI": return false;
                case "POBCLI": return false;
                case "TELCLI": return false;
                case "NOMPRO": return false;
                case "NIFPRO": return false;
                case "DIRPRO": return false;
                case "POBPRO": return false;
                case "TELPRO": return false;
            }
            return true;
        }


        /// <summary>
        /// Metodo que cambia la empresa
        /// </summary>
        /// <param name="empresa">Empresa</param>
        public bool CambiarEmpresa(string empresa)
        {
            // "-" means keep whatever company is open. It returns true when the link is valid and
            // a company is active, possibly after EnlaceValido reconnected. Otherwise it throws
            // "No hay empresa activa". No events are raised either way.
            if (empresa == "-")
            {
                bool valido = EnlaceValido;
                empresa = EmpresaActiva;
                if (valido && !string.IsNullOrWhiteSpace(empresa))
                    return true;

                throw new Exception("No hay empresa activa");
            }

            Logger.Debug($"--> {nameof(CambiarEmpresa)}({empresa})");

            empresa = ArreglaNombreEmpresa(empresa);


            string empresaactiva = EmpresaActiva;
            // The comparison runs after normalisation, so "[Default]" naming the company already
            // open returns true without raising any event.
            if (empresaactiva.Equals(empresa, StringComparison.CurrentCultureIgnoreCase))
            {
                Logger.Debug($"--> Ya estaba activa '{empresa}'");
                return true;
            }

            /// Cerrar la empresa
            if (string.IsNullOrWhiteSpace(empresa))
            {
                // An empty name, including null or blank input, closes the company through the
                // usual changing and changed events.
                return CerrarEmpresa();
            }
            /// Empresa activa
            else if (empresa.Equals("[Active]", StringComparison.CurrentCultureIgnoreCase))
            {
                return SeleccionarEmpresaActiva();
            }
            /// Formulario de selección de empresa del a3
            else if (empresa.Equals("[Select]", StringComparison.CurrentCultureIgnoreCase))
            {
                return WinFormSeleccionarEmpresa();
            }
            /// Instanciamos la nueva conexión
            else
            {
                // Named companies: the changing event closes the old company, EnlaceIniciar opens
                // and verifies the new one, and only then does EmpresaCambiada fire. EnlaceIniciar
                // returns true or throws, so a failed open surfaces as an exception.
                if (!LanzarEventoCambiandoEmpresa(empresa))
                    return false;

                if (EnlaceIniciar(empresa))
                    return LanzarEventoEmpresaCambiada();
                else
                    return Logger.Error($"--> Error cambiando empresa: '{empresa}'", true, true);
            }
        }

        /// <summary>
        /// Pass-throughs to the Banco helper, which is bound to the company that is active when it
        /// is first built.
        /// </summary>
        public string Banco_DimeCuenta(string codBan)
        {
            return Banco.DimeCuenta(codBan);
        }
        public string Banco_DimeCuentaRiesgo(string codBan)
        {
            return Banco.DimeCuentaRiesgo(codBan);
        }

        #endregion

        #region documentos
        /// <summary>
        /// Non-modal: returns as soon as the form is shown, as an MDI child when a parent is given.
        /// Errors while building or showing the form are logged, and the logger's result is
        /// returned.
        /// </summary>
        public bool ShowDocs(Form parentForm = null)
        {
            try
            {
                var f = new FrmDocs(this);
                if(parentForm != null)
                    f.MdiParent = parentForm;

                f.Show();

                return true;
            }
            catch (Exception e)
            {
                return Logger.Error(e);
            }
        }
        /// <summary>
        /// Modal variant: blocks until FrmDocs closes and returns true whatever the dialog result
        /// was.
        /// </summary>
        public bool ShowDocsDialog()
        {
            try
            {
                var f = new FrmDocs(this);
                f.ShowDialog();
                return true;
            }
            catch (Exception e)
            {
                return Logger.Error(e);
            }
        }


        #endregion

        #region Dispose y eventos

        /// <summary>
        /// Ends the link and logs any failure instead of rethrowing, so Dispose does not throw from
        /// EnlaceAcabar.
        /// </summary>
        public void Dispose()
        {
            try
            {
                EnlaceAcabar();
            }
            catch (Exception e)
            {
                Logger.Error(e.ToString(), true, false);
            }
        }

        /// <summary>
        /// An override that skips the base call also skips the subscribers.
        /// LanzarEventoCambiandoEmpresa reads Cancel from the same args object after this returns.
        /// </summary>
        protected virtual void OnCompanyChanging(CambiandoEmpresaEventArgs e)
        {
            CambiandoEmpresa?.Invoke(this, e);
        }

        protected virtual void OnCompanyChanged(EmpresaCambiadaEventArgs e)
        {
            EmpresaCambiada?.Invoke(this, e);
        }

        #endregion

        #region Terceros

        /// <summary>
        /// esCompra true gives the supplier master and false the customer master. Both are dropped
        /// on a company change and rebuilt on the next access.
        /// </summary>
        public __Tercero Proveedor { get { if (_proveedor == null) _proveedor = new __Tercero(this, true); return _proveedor; } }
        public __Tercero Cliente { get { if (_cliente == null) _cliente = new __Tercero(this, false); return _cliente; } }

        public __Tercero GetTercero(bool esCompra)
        {
            // Purchases map to the supplier helper and sales to the customer helper, matching the
            // esCompra convention used by orders and invoices.
            return esCompra ? Proveedor : Cliente;
        }

        #endregion

        #region Tables

        /// <summary>
        /// Groups the company table wrappers. Each one is created on first access with the
        /// connector's DbEmpresa and schema as they are at that moment.
        /// </summary>
        public class __Tables
        {
            #region Setup

            private __ArticulosTable _articulosTable;
            private __DatosEmpTable _datosEmpTable;
            private __ProvinciasTable _provinciasTable;
            private __RefProTable _refProTable;

            /// <summary>
            /// Back-reference used to build each wrapper on demand.
            /// </summary>
            private __PridaTec _connector;
            private __VinculosTable _VinculosTable;

            public __ArticulosTable ArticulosTable
            {
                get
                {
                    if (_articulosTable == null)
                    {
                        _articulosTable = new __ArticulosTable(_connector);
                    }
                    return _articulosTable;
                }
            }

            public __DatosEmpTable DatosEmpTable
            {
                get
                {
                    if (_datosEmpTable == null)
                    {
                        _datosEmpTable = new __DatosEmpTable(_connector);
                    }
                    return _datosEmpTable;
                }
            }

            public __ProvinciasTable ProvinciasTable
            {
                get
                {
                    if (_provinciasTable == null)
                    {
                        _provinciasTable = new __ProvinciasTable(_connector);
                    }
                    return _provinciasTable;
                }
            }

            public __RefProTable RefProTable
            {
                get
                {
                    if (_refProTable == null)
                    {
                        _refProTable = new __RefProTable(_connector);
                    }
                    return _refProTable;
                }
            }

            public __Tables(__PridaTec sax)
            {
                _connector = sax;
            }


            public __VinculosTable VinculosTable
            {
                get
                {
                    if (_VinculosTable == null)
                    {
                        _VinculosTable = new __VinculosTable(_connector);
                    }
                    return _VinculosTable;
                }
            }


            #endregion

            public class __ArticulosTable : VALRITO.Data.__MasterTable
            {
                /// <summary>
                /// The definition is built from the same DbEmpresa passed to the base, with
                /// ARTICULO as table, A as alias, CODART in the code position and DESCART in the
                /// name position.
                /// </summary>
                public __ArticulosTable(__PridaTec sax) : base("Articulos", sax.DbEmpresa, GetTableDefinition(sax.DbEmpresa.Schema), "") { }

                /// <summary>
                /// Static because it is evaluated inside the base(...) call, before the instance
                /// exists. The other wrappers follow the same pattern.
                /// </summary>
                public static __TableDefinition GetTableDefinition(IDbSchema dbSchema)
                {
                    return new __TableDefinition("ARTICULO", "A", string.Empty, "CODART", "DESCART", dbSchema.GetSchemaTable);
                }

            }

            /// <summary>
            /// VALRITO.Data.__MasterTable, Maestro de la tabla "DatosEmp". Contiene datos de la empresa activa
            /// En la tabla DATOSEMP existirá o bien un registro (si todas las empresas comparten guid, o no es multiempresa), o bien 1 registro por cada empresa que comparta guid.
            /// DatosEmpRow puede ser nulo. Devuelve la fila de la empresa activa en su registro correspondiente
            /// </summary>
            public class __DatosEmpTable : VALRITO.Data.__MasterTable
            {
                /// <summary>
                /// Loads the whole table and keeps the first row returned. If several company rows
                /// exist, only that first one is used. An empty table throws, so the first access
                /// to Tables.DatosEmpTable fails for a company without a DATOSEMP record.
                /// </summary>
                public __DatosEmpTable(__PridaTec sax) : base("DatosEmp", sax.DbEmpresa, GetTableDefinition(sax.DbEmpresa.Schema), "")
                {
                    string sql = "SELECT * FROM " + TableDefinition.TableName;
                    var t = sax.DbEmpresa.GetDataTable(sql, "Table", DataTableMethods.DataAdapder, CommandBehavior.CloseConnection);
                    if (t == null || t.Rows.Count == 0)
                        throw new Exception("No existe el registro de empresa en la tabla DATOSEMP");
                    DatosEmpRow = GetRow(t.Rows[0]);
                }

                public IRow DatosEmpRow { get; private set; }

                /// <summary>
                /// Each accessor returns null when DatosEmpRow is null. NombreEmpresa takes the
                /// row's name column, NOMEMP in this definition.
                /// </summary>
                public string AliasEmpresa { get { return DatosEmpRow?.GetValue_s("ALIAS"); } }

                public string NombreEmpresa { get { return DatosEmpRow?.GetName; } }
                public string NifEmpresa { get { return DatosEmpRow?.GetValue_s("NIFEMP"); } }


                public static __TableDefinition GetTableDefinition(IDbSchema dbSchema)
                {
                    return new __TableDefinition("DATOSEMP", "DE", "IDDATEMP", "GUIDEMPRESA", "NOMEMP", dbSchema.GetSchemaTable);
                }
            }

            public class __ProvinciasTable : VALRITO.Data.__MasterTable
            {
                /// <summary>
                /// Province wrapper on PROVINCI, with CODPROVI in the code position and NOMPROVI in
                /// the name position, both used by FindRow below.
                /// </summary>
                public __ProvinciasTable(__PridaTec sax) : base("Provincias", sax.DbEmpresa, GetTableDefinition(sax.DbEmpresa.Schema), "") { }

                /// <summary>
                /// Returns the first matching province and reports in nRows how many rows matched.
                /// A blank search returns null with nRows 0.
                /// </summary>
                public IRow FindRow(string codeOrName, out int nRows, string aditionalColumnsToSearch = "{Name}")
                {
                    if (string.IsNullOrWhiteSpace(codeOrName))
                    {
                        nRows = 0;
                        return null;
                    }

                    // {Code} and {Name} in the column list expand to the definition's code and
                    // name columns, so the default "{Name}" searches NOMPROVI.
                    aditionalColumnsToSearch = aditionalColumnsToSearch.Replace("{Code}", TableDefinition.CodeColumns).Replace("{Name}", TableDefinition.NameColumn);
                    string where;
                    // With a single code column, an exact key lookup comes first and returns with
                    // nRows 1. Only on a miss does the search widen to a LIKE on the code. For
                    // example, a code found by key returns at once, while "Mad" builds CODPROVI
                    // LIKE %Mad% OR NOMPROVI LIKE %Mad%, with the pattern passed through Db.ToSql.
                    if (TableDefinition.CodeColumnsArray?.Count() == 1)
                    {
                        var r = GetRow_1D(codeOrName);
                        if (r?.Exists == true)
                        {
                            nRows = 1;
                            return r;
                        }
                        codeOrName = "%" + codeOrName + "%";
                        where = $"{TableDefinition.CodeColumns} LIKE {Db.ToSql(codeOrName)}";
                    }
                    else
                    {
                        where = string.Empty;
                        // With composite code columns no code condition is built, so only the
                        // extra columns are searched.
                        codeOrName = "%" + codeOrName + "%";
                    }

                    // Extra columns are split on commas, trimmed, and each one OR-ed onto any
                    // existing condition with the same %text% pattern.
                    var ss = aditionalColumnsToSearch.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
                    foreach (var s in ss)
                    {
                        string c = s.Trim();
                        if (string.IsNullOrWhiteSpace(c))
                            continue;

                        string s1 = c + " LIKE " + Db.ToSql(codeOrName);
                        if (string.IsNullOrWhiteSpace(where))
                            where = s1;
                        else
                            where += " OR " + s1;

                    }

                    // With no code condition and no usable extra column, nothing is queried and
                    // the result is null with nRows 0.
                    if (string.IsNullOrWhiteSpace(where))
                    {
                        nRows = 0;
                        return null;
                    }

                    string sql = "SELECT * FROM " + TableDefinition.TableName + Db.WithNoLockString + " WHERE (" + where + ")";
                    var t = Db.GetDataTable(sql, "Table", DataTableMethods.DataAdapder, CommandBehavior.CloseConnection);
                    if (t == null || t.Rows.Count == 0)
                    {
                        nRows = 0;
                        return null;
                    }
                    // nRows counts every match even though only the first row is returned, so a
                    // value above 1 tells the caller the text was ambiguous.
                    nRows = t.Rows.Count;

                    return GetRow(t.Rows[0]);
                }

                public static __TableDefinition GetTableDefinition(IDbSchema dbSchema)
                {
                    return new __TableDefinition("PROVINCI", "PROV", "ID", "CODPROVI", "NOMPROVI", dbSchema.GetSchemaTable);
                }
            }

            public class __RefProTable : VALRITO.Data.__MasterTable
            {
                public __RefProTable(__PridaTec sax) : base("RefPro", sax.DbEmpresa, GetTableDefinition(sax.DbEmpresa.Schema), "") { }


                public string GetCodArt(string codPro, string refPro)
                {
                    // Both database columns are left-trimmed and both inputs fully trimmed, so a
                    // code stored with leading spaces still matches. A null codPro or refPro
                    // throws on Trim.
                    string sql = "SELECT CODART FROM REFPRO WHERE LTRIM(CODPRO)=" + Db.ToSql(codPro.Trim()) + " AND LTRIM(REFERENCIA)=" + Db.ToSql(refPro.Trim());
                    return Db.GetQueryValue_s(sql);
                }

                public static __TableDefinition GetTableDefinition(IDbSchema dbSchema)
                {
                    return new __TableDefinition("REFPRO", "RP", string.Empty, "CODART,CODPRO", string.Empty, dbSchema.GetSchemaTable);
                }
            }

            /// <summary>
            /// VALRITO.Data.__MasterTable, Maestro de la tabla "VINCULOS".
            /// </summary>
            public class __VinculosTable : VALRITO.Data.__MasterTable
            {
                public __VinculosTable(__PridaTec sax) : base("Vinculos", sax.DbEmpresa, GetTableDefinition(sax.DbEmpresa.Schema), "") { }

                /// <summary>
                /// Repeated calls with the same four values return the existing VINCULOS row
                /// instead of inserting a duplicate.
                /// </summary>
                public IRow InsertNewRow(string tipo, string idEnt, string tipoHijo, string identHijo)
                {
                    if (ExisteVinculo(tipo, idEnt, tipoHijo, identHijo, out IRow row))
                        return row;

                    // Fields and values are matched by position, so idEnt goes to IDENT and
                    // identHijo to IDENTHIJO, even though the parameters come in a different
                    // order.
                    string[] campos = { "IDENT", "IDENTHIJO", "TIPO", "TIPOHIJO" };
                    object[] valores = { idEnt, identHijo, tipo, tipoHijo };
                    return InsertNewRow(campos, valores);
                }


                public IRow InsertNewRow(bool esCompra, long idFra, string ruta, string tipo = "Fichero")
                {
                    // The invoice header table name becomes TIPO and the invoice id becomes IDENT,
                    // with tipo as TIPOHIJO and ruta as IDENTHIJO. For example, purchase invoice
                    // 42 with a file path gives TIPO=CABEFACC, IDENT="42", TIPOHIJO="Fichero",
                    // IDENTHIJO=path.
                    string idEnt = esCompra ? "CABEFACC" : "CABEFACV";
                    return InsertNewRow(idEnt, idFra.ToString(), tipo, ruta);
                }

                public bool ExisteVinculoFra(bool esCompra, long idFra, string ruta, out IRow row, string tipo = "Fichero")
                {
                    // Uses the same mapping as the insert overload, so this check matches exactly
                    // what InsertNewRow would write.
                    string idEnt = esCompra ? "CABEFACC" : "CABEFACV";
                    return ExisteVinculo(idEnt, idFra.ToString(), tipo, ruta, out row);
                }

                public bool ExisteVinculo(string tipo, string idEnt, string tipoHijo, string identHijo, out IRow row)
                {
                    string where = 
                        $"TIPO={Db.ToSql(tipo)} AND " +
                        $"IDENT={Db.ToSql(idEnt)} AND " +
                        $"TIPOHIJO={Db.ToSql(tipoHijo)} AND " +
                        $"IDENTHIJO={Db.ToSql(identHijo)}";
                    
                    // A null row, or a row that does not exist, both count as no link.
                    row = GetFirstRow(where);
                    return row?.Exists ?? false;
                }


                public static __TableDefinition GetTableDefinition(IDbSchema dbSchema)
                {
                    return new __TableDefinition("VINCULOS", "V", "ID", string.Empty, "DESCRIPCION", dbSchema.GetSchemaTable);
                }
            }

        }
        #endregion

        #region Documentos

        /// <summary>
        /// Subclase
        /// </summary>
        public class __Factura : __Documento
        {
            /// <summary>
            /// The two flags pick one of four window codes: C for purchase, V for sale, and the
            /// Conta forms for accounting invoices.
            /// </summary>
            public override string ManTipoDocumento 
            { 
                get
                {
                    if (EsCompra)
                    {
                        if (EsContable)
                            return "manFacturaContaC";
                        else
                            return "manFacturaC";
                    }
                    else
                    {
                        if (EsContable)
                            return "manFacturaContaV";
                        else
                            return "manFacturaV";
                    }
                }
            }

            /// <summary>
            /// These flags go straight to the ActiveX invoice object, so they can only be used
            /// after Iniciar has created Factura. Before that, or after Acabar, access throws a
            /// NullReferenceException.
            /// </summary>
            public override bool ValidarArtBloqueado { get => Factura.ValidarArtBloqueado; set => Factura.ValidarArtBloqueado = value; }
            public override bool ValidarPrecios { get => Factura.ValidarPrecios; set => Factura.ValidarPrecios = value; }
            public override bool AvisarCentroCosteCabecera { get => Factura.AvisarCentroCosteCabecera; set => Factura.AvisarCentroCosteCabecera = value; }
            public override bool AvisarStock { get => Factura.AvisarStock; set => Factura.AvisarStock = value; }
            public override bool AvisarRiesgo { get => Factura.AvisarRiesgo; set => Factura.AvisarRiesgo = value; }


            public bool EsContable { get; }
            
            /// <summary>
            /// Kept locally and applied only by Grabar, which calls AnadeComoBorrador when it is
            /// true.
            /// </summary>
            private bool _esBorrador = false;
            public bool EsBorrador
            {
                get
                {
                    return _esBorrador;
                }
                set
                {
                    // Below major version 14 the assignment is ignored and the flag stays false,
                    // so Grabar always calls Anade there.
                    if (activeX.Version_Major < 14) return;

                    _esBorrador = value;
                }
            }

            /// <summary>
            /// Getters give null or 0 while Factura is null. Setters go through the overridable
            /// AsStringCab and AsIntegerCab, and the string setters pass true for
            /// ignorarValoresVacios.
            /// </summary>
            public string Serie { get { return Factura?.get_AsStringCab("Serie"); } set { AsStringCab("Serie", value, true); } }
            public int NumDoc { get { return Factura?.get_AsIntegerCab("NumDoc") ?? 0; } set { AsIntegerCab("NumDoc", value); } }
            public string CentroCoste { get { return Factura?.get_AsStringCab("CentroCoste"); } set { AsStringCab("CentroCoste", value, true); } }
            public string CentroCoste2 { get { return Factura?.get_AsStringCab("CentroCoste2"); } set { AsStringCab("CentroCoste2", value, true); } }
            public string CentroCoste3 { get { return Factura?.get_AsStringCab("CentroCoste3"); } set { AsStringCab("CentroCoste3", value, true); } }
            public double TotDoc { get { return Factura?.get_AsFloatCab("TotDoc") ?? 0; } }
            public int NumApunte { get { return Factura?.get_AsIntegerCab("NumApunte") ?? 0; } }

            public Factura Factura { get; private set; }

            public override bool OmitirMensajes { get => Factura.OmitirMensajes; set => Factura.OmitirMensajes = value; }


            /// <summary>
            /// Only stores the flags. The ActiveX object is created later by Iniciar, so most
            /// members need Iniciar or Iniciar_Nuevo to have run first.
            /// </summary>
            public __Factura(__PridaTec x, bool esCompra, bool esContable) : base(TiposDocumentos.FACTURA, x, esCompra)
            {
                EsContable = esContable;
            }


            /// <summary>
            /// Constructor
            /// </summary>
            /// <param name="esCompra">False para facturas de Venta y True para Facturas de compra.</param>
            /// <param name="fecha">Fecha del documento.</param>
            /// <param name="codTercero">Código del tercero. No importa que sea de venta o compra..que el código de tercero existe como proveedor o cliente.</param>
            /// <param name="referencia">Referencia del documento.</param>
            /// <param name="camposCab">Campos de cabecera en formato string.</param>
            /// <param name="valoresCab">Valores de cabecera en formato string.</param>
            /// <param name="repercusionesContables">Indica que genere las repercusiones contables.</param>
            /// <param name="camposCabF">Campos de cabecera en formato Float.</param>
            /// <param name="valoresCabF">Campos de cabecera en formato Float.</param>
            public __Factura(__PridaTec x, string empresa, bool esCompra, DateTime fecha, string codTercero, string referencia, string[] camposCab, string[] valoresCab, bool esContable, bool repercusionesContables = true, bool generarCartera = true, bool esBorrador = false, string[] camposCabF = null, double[] valoresCabF = null) : this(x, esCompra, esContable)
            {
                try
                {
                    // "-" makes CambiarEmpresa keep the current company, and it throws if none is
                    // open.
                    if (string.IsNullOrWhiteSpace(empresa))
                        empresa = "-";

                    if (activeX.CambiarEmpresa(empresa))
                    {

                        // EsBorrador is set before the document starts. It only affects which
                        // method Grabar calls.
                        EsBorrador = esBorrador;
                        // Order: create and start the object, Nuevo with date and third party,
                        // then REFERENCIA, then the string and float header arrays. Any step that
                        // returns false ends at the "Error grabando cabecera" throw.
                        if (Iniciar_Nuevo(fecha, codTercero, repercusionesContables, generarCartera))
                        {
                            if (AsStringCab("REFERENCIA", referencia, true))
                            {
                                AsStringCab(camposCab, valoresCab, true);
                                AsFloatCab(camposCabF, valoresCabF);
                                return;
                            }
                        }
                    }

                    throw new Exception("Error grabando cabecera");

                }
                catch (Exception e)
                {
                    // Every failure, including that throw, cancels the pending invoice and ends
                    // the object before rethrowing. A failed constructor therefore leaves no
                    // started document behind.
                    Factura?.Cancela();
                    Acabar();
                    throw e;
                }
             
            }

            /// <summary>
            /// Constructor
            /// </summary>
            /// <param name="empresa">Empresa desde la que se quiere acceder.</param>
            /// <param name="esCompra">False para facturas de Venta y True para Facturas de compra.</param>
            /// <param name="idFactura">Identificador de la factura.</param>
            public __Factura(__PridaTec x, string empresa, bool esCompra, decimal idFactura) : this (x, esCompra, false)
            {
                try
                {
                    // Opens an existing invoice for editing in the requested company. The
                    // accounting flag starts as false and is then overwritten from the invoice's
                    // own "Contable" header.
                    if (activeX.CambiarEmpresa(empresa))
                    {
                        if (Iniciar())
                        {
                            Factura.Modifica(idFactura, esCompra);
                            
                            // The draft header is read only on version 14 and later, matching the
                            // version check in the EsBorrador setter.
                            if (activeX.Version_Major >= 14) EsBorrador = Factura.get_AsBooleanCab("Borrador");

                            EsContable = Text.ToBoolean(Factura.get_AsStringCab("Contable"));

                            if (activeX.TodoOk("")) return;
                        }
                            
                        
                    }
                    throw new Exception($"Error buscando factura: {empresa} :: {idFactura}");
                }
                catch (Exception e)
                {
                    Factura?.Cancela();
                    Acabar();
                    throw e;
                }
             
            }

            protected override bool AsStringCab_(string campo, string valor)
            {
                this.Factura.set_AsStringCab(campo, valor);
                return true;
            }

            public override bool AsStringCab(string campo, string valor, bool ignorarValoresVacios)
            {
                // BORRADOR is never written to the ActiveX header. It sets EsBorrador, which
                // Grabar applies, and the field name is blanked before the base call. The value
                // goes through ToBoolean, and the setter ignores it below version 14.
                if (campo?.Equals("BORRADOR", StringComparison.OrdinalIgnoreCase) == true)
                {
                    EsBorrador = valor.ToBoolean();
                    campo = string.Empty;
                }

                return base.AsStringCab(campo, valor, ignorarValoresVacios);
            }

            protected override bool AsIntegerCab_(string campo, int valor)
            {
                this.Factura.set_AsIntegerCab(campo, valor);
                return true;
            }

            public override bool AsIntegerCab(string campo, int valor)
            {
                // Same BORRADOR interception for integer values, which are converted to text
                // before ToBoolean, so 1 is read as "1".
                if (campo.Equals("BORRADOR", StringComparison.OrdinalIgnoreCase))
                {
                    EsBorrador = valor.ToString().ToBoolean();
                    campo = string.Empty;
                }

                return base.AsIntegerCab(campo, valor);
            }

            protected override bool AsFloatCab_(string campo, double valor)
            {
                this.Factura.set_AsFloatCab(campo, valor);
                return true;
            }

            public override bool AsFloatCab(string campo, double valor)
            {
                // Same BORRADOR interception for floats, again through the value's text before
                // ToBoolean.
                if (campo.Equals("BORRADOR", StringComparison.OrdinalIgnoreCase))
                {
                    EsBorrador = valor.ToString().ToBoolean();
                    campo = string.Empty;
                }

                return base.AsFloatCab(campo, valor);
            }

            protected override bool AsBooleanCab_(string campo, bool valor)
            {
                this.Factura.set_AsBooleanCab(campo, valor);
                return true;
            }

            public override bool AsBooleanCab(string campo, bool valor)
            {
                // Same BORRADOR interception, with the boolean assigned directly.
                if (campo.Equals("BORRADOR", StringComparison.OrdinalIgnoreCase))
                {
                    EsBorrador = valor;
                    campo = string.Empty;
                }

                return base.AsBooleanCab(campo, valor);
            }

            /// <summary>
            /// Inicia el Objetivo de documento de a3ERP
            /// </summary>
            protected override bool Iniciar()
            {
                bool b = false;
                try
                {
                    Factura = new FacturaClass();
                    Factura.Iniciar();
                    return b = activeX.TodoOk();
                }
                catch (Exception e)
                {
                    throw e;
                }
                finally
                {
                    if (b) Iniciado = true;
                    else Acabar();
                }
            }

            /// <summary>
            /// Nuevo documento.
            /// </summary>
            /// <param name="fecha">Fecha del documento.</param>
            /// <param name="codTercero">Código del tercero.</param>
            /// <param name="repercusionesContables">True=Si quieres contabilizar o False=No contabilizar</param>
            /// <param name="generarCartera">True=Que genere los vencimientos o Falase=que no genere los vencimientos</param>
            public bool Nuevo(DateTime fecha, string codTercero, bool repercusionesContables = true, bool generarCartera = true)
            {
                // The date is passed as day/month/year text. In a .NET custom format the "/"
                // becomes the current culture's date separator, so the text follows the thread's
                // culture.
                string f = fecha.ToString("dd/MM/yyyy");
                // EsCompra and EsContable come from this wrapper, so one __Factura only creates
                // documents of its own kind.
                this.Factura.Nuevo(f, codTercero, this.EsCompra, EsContable, repercusionesContables, generarCartera);

                if (activeX.TodoOk()) 
                    return true;

                Factura.Cancela();
                Acabar();
                return false;
            }

            bool Iniciar_Nuevo(DateTime fecha, string codTercero, bool repercusionesContables = true, bool generarCartera = true)
            {
                if (Iniciar())
                    return this.Nuevo(fecha, codTercero, repercusionesContables, generarCartera);
                return false;
            }

            public override bool Cancelar()
            {
                // Cancels only a started document and returns true either way. The object is not
                // ended here, so Acabar is still needed.
                if (this.Iniciado)
                    Factura.Cancela();
                return true;
            }

            public override decimal Grabar()
            {
                decimal nFactura;
                if (EsBorrador)
                    nFactura = Factura.AnadeComoBorrador();
                else
                    nFactura = Factura.Anade();

                if (activeX.TodoOk())
                    return nFactura;

                Factura.Cancela();
                Acabar();

                throw new Exception("Error grabando factura");
            }

            /// <summary>
            /// Terminación de los Objetivos de documento de a3ERP
            /// </summary>
            public override bool Acabar()
            {
                // Factura.Acabar runs only for a started object, but the flag and reference are
                // cleared in every case, so calling Acabar twice is harmless.
                if (Iniciado)
                    Factura?.Acabar();
                Iniciado = false;
                Factura = null;
                return true;
            }

            public override void Dispose()
            {
                this.Acabar();
            }
        }


        #endregion

        #region EventArgs

        public class CambiandoEmpresaEventArgs : EventArgs
        {
            public string Empresa { get; set; }

            public bool Cancel { get; set; }
        }

        public class EmpresaCambiadaEventArgs : EventArgs
        {
            public string Empresa { get; set; }
        }

        #endregion

        #region Tercero

        /// <summary>
        /// Clase con propiedades y métodos para la declaración de un objeto a3ERP de tipo clientes o proveedores
        /// Acceso a las tablas: CLIENTES y PROVEED
        /// </summary>
        public class __Tercero : __Maestro
        {
            /// <summary>
            /// _dt_cache holds the GetCacheQuery result that GetTercero filters in memory.
            /// ActualizarCache drops it.
            /// </summary>
            private bool _esCompra;
            private __PridaTec _connector;
            private DataTable _dt_cache;

            public override string ManTipoMaestro
            {
                get 
                {
                    // The window code follows the purchase flag: "manProveed" for suppliers,
                    // "manClientes" for customers.
                    if (_esCompra) return "manProveed"; else return "manClientes";
                }
            }
            /// <summary>
            /// The base receives the Enlace and the master name PROVEEDORES or CLIENTES, which
            /// GetCamposClave later compares against.
            /// </summary>
            public __Tercero(__PridaTec pridaTec, bool esCompra) : base(pridaTec.Enlace, esCompra ? NombresMaestros.PROVEEDORES : NombresMaestros.CLIENTES )
            {
                _connector = pridaTec;
                _esCompra = esCompra;
            }

            public override bool Acabar()
            {
                // After the base ends the record, the search cache is cleared on the connector's
                // Proveedor or Cliente instance. That property creates the instance if needed, so
                // the cache is cleared whether or not this object is the connector's cached one.
                var r = base.Acabar();
                if (_esCompra)
                {
                    _connector.Proveedor.ActualizarCache();

                }
                else
                {
                    _connector.Cliente.ActualizarCache();

                }
                return r;
            }

            /// <summary>
            /// Comprueba si existe el tercero por su código
            /// </summary>
            /// <param name="codTercero"></param>
            /// <returns></returns>
            public bool ExisteTercero(string codTercero)
            {
                // Existence check that passes true for omitirExcepcionNoEncontrado to
                // BuscarTercero.
                return BuscarTercero(codTercero, true);
            }

            /// <summary>
            /// Busca un cliente/proveedor por su código
            /// </summary>
            /// <param name="codTercero"></param>
            /// <returns></returns>
            public bool BuscarTercero(string codTercero, bool omitirExcepcionNoEncontrado = false)
            {
                // Blank codes return false without querying. Otherwise the single-element key from
                // GetKeyValues is passed to BuscarRegistro.
                if (string.IsNullOrWhiteSpace(codTercero)) return false;
                return BuscarRegistro(GetKeyValues(codTercero), omitirExcepcionNoEncontrado);
            }

            /// <summary>
            /// Actualiza valores para cliente/proveedor por su código
            /// </summary>
            /// <param name="codTercero"></param>
            /// <param name="campos"></param>
            /// <param name="valores"></param>
            /// <param name="noActualizarCuentas">Impide que actualice la cuenta del cliente o la cuenta de caja del proveedor, porque con esto, a3 lo considera siempre como ya verificada. </param>
            /// <returns></returns>
            public bool ActualizarTercero(string codTercero, string[] campos, object[] valores, bool noActualizarCuentas = true, bool acabarAlGuardar = true)
            {
                // When noActualizarCuentas is true, field names equal to CUENTA or starting with
                // CTA, in any case, are blanked in the caller's own array, and the caller sees
                // that change afterwards. For example, {"NOMCLI", "CtaCaja", "cuenta"} becomes
                // {"NOMCLI", "", ""}. Values stay aligned by position.
                if (noActualizarCuentas)
                {
                    for (int i = 0; i <= campos.GetUpperBound(0); i++)
                    {
                        if (string.IsNullOrWhiteSpace(campos[i])) continue;
                        string campo = campos[i].ToUpper();
                        if (campo == "CUENTA" || campo.StartsWith("CTA"))
                        {
                            campos[i] = "";
                        }
                    }
                }
                // The key is just the third-party code, matching the single key column from
                // GetCamposClave.
                object[] clave = new object[] { codTercero };
                return Actualizar(clave, campos, valores, acabarAlGuardar);

            }

            public bool WinLista()
            {
                // Uses the connector's Opcion launcher with this master's window code.
                return _connector.Opcion.Ejecutar(this.ManTipoMaestro);
            }

            /// <summary>
            /// Devuelve el nombre del cliente/proveedor indicado o "" si no lo encuentra.
            /// </summary>
            /// <param name="codTercero">Codigo del cliente/proveedor</param>
            public string GetNombre(string codTercero)
            {
                if (string.IsNullOrWhiteSpace(codTercero))
                    return string.Empty;
                // The column name is "Nom" plus "Cli" or "Pro", that is NomCli or NomPro.
                return GetValue_s(codTercero, "Nom" + this.GetCliProString());
            }


            public DataTable GetDataTable()
            {
                // Runs the cache query again on every call and leaves _dt_cache untouched.
                string sql = GetCacheQuery();
                return _connector.DbEmpresa.GetDataTable(sql, this.GetCliProString(), VALRITO.Data.DataTableMethods.DataAdapder, CommandBehavior.CloseConnection);
            }

            protected override string[] GetCamposClave()
            {
                // The key column follows the master name given to the base: CODPRO for
                // PROVEEDORES, CODCLI otherwise.
                if (NombreMaestro == nameof(NombresMaestros.PROVEEDORES)) return new string[] { "CODPRO" }; else return new string[] { "CODCLI" };
            }

            /// <summary>
            /// Descarta la cache de terceros para que se vuelva a cargar en la siguiente búsqueda
            /// </summary>
            public bool ActualizarCache()
            {
                _dt_cache = null;
                return true;
            }

            private string GetCacheQuery()
            {

                // Both queries alias their columns to the same names, so GetTercero's filters work
                // for either side. Dots are removed from phone and fax numbers so cleaned input
                // can match.
                if (_esCompra)
                    return "SELECT CODPRO Codigo,NOMPRO Nombre,TIPIVA TipIva,FORPAG ForPag,DOCPAG DocPag,TARIFA Tarifa,CODBAN CodBan,RAZON Razon,PROALIAS NickName,E_MAIL Email,PAGINAWEB Web,DIRPRO1 Direccion,NIFPRO Nif,REPLACE(TELPRO,'.','') AS Telefono,REPLACE(TEL2PRO,'.','') AS Telefono2,REPLACE(FAXPRO,'.','') AS Fax FROM PROVEED";
                else
                    return "SELECT CODCLI Codigo,NOMCLI Nombre,TIPIVA TipIva,FORPAG ForPag,DOCPAG DocPag,TARIFA Tarifa,CODBAN CodBan,RAZON Razon,CLIALIAS NickName,E_MAIL Email,PAGINAWEB Web,DIRCLI1 Direccion,NIFCLI Nif,REPLACE(TELCLI,'.','') AS Telefono,REPLACE(TELCLI2,'.','') AS Telefono2,REPLACE(FAXCLI,'.','') AS Fax FROM CLIENTES";
            }

            /// <summary>
            /// The suffix is used both to build the name column and as the DataTable name.
            /// </summary>
            internal string GetCliProString() { return _esCompra ? "Pro" : "Cli"; }

            /// <summary>
            /// Busca los datos de un cliente/proveedor por una cadena con alguno de los datos. PROBLEMAS DE RENDIMIENTO
            /// </summary>
            /// <param name="dato">Telefono, Nif, Nickname, código...</param>
            /// <param name="busquedaExacta">false=Si no hay coincidencias, repite la búsqueda recortando el dato</param>
            /// <param name="soloCodigo">Sólo busca por el código del cliente/proveedor</param>
            /// <param name="numRegistros">Número de registro que coinciden, si es 1, el que coincide es el devuelto</param>
            public __DatosTercero GetTercero(string dato, bool busquedaExacta, bool soloCodigo, out int numRegistros)
            {
                var tercero = new __DatosTercero();
                // A blank search returns an empty __DatosTercero with zero matches.
                if (string.IsNullOrWhiteSpace(dato))
                {
                    numRegistros = 0;
                    return tercero;
                }
                dato = dato.Trim();

                // Creamos o recuperamos la cache
                if (_dt_cache == null)
                {
                    // The cache is loaded once from the current company and reused until
                    // ActualizarCache or Acabar clears it. A company change discards this whole
                    // __Tercero.
                    string sql = GetCacheQuery();
                    _dt_cache = _connector.DbEmpresa.GetDataTable(sql, this.GetCliProString(), VALRITO.Data.DataTableMethods.DataAdapder, CommandBehavior.CloseConnection);
                }
                var v = new System.Data.DataView(_dt_cache);

                // First stage: exact NIF, after removing spaces, slashes and hyphens from the
                // input. For example, "B-12 345/678" searches for "B12345678".
                v.RowFilter = "TRIM(Nif)=" + _connector.DbEmpresa.ToSql(dato.Replace(" ", "").Replace("/", "").Replace("-", ""));

                if (v.Count == 0)
                {
                    // Second stage: exact code. With soloCodigo the search ends here, even when
                    // nothing matched.
                    v.RowFilter = "TRIM(Codigo)=" + _connector.DbEmpresa.ToSql(dato);
                    if (v.Count == 0 && !soloCodigo)
                    {
                        // Each LIKE stage from here runs only if the one before it matched
                        // nothing: name or business name, nickname, email, web, then address.
                        string s = "%" + dato + "%";
                        string s2 = _connector.DbEmpresa.ToSql(s);
                        v.RowFilter = "(Nombre LIKE " + s2 + ") OR (Razon LIKE " + s2 + ")";
                        if (v.Count == 0)
                        {
                            v.RowFilter = "NickName LIKE " + s2;
                            if (v.Count == 0)
                            {
                                v.RowFilter = "Email LIKE " + s2;
                                if (v.Count == 0)
                                {
                                    v.RowFilter = "Web LIKE " + s2;
                                    if (v.Count == 0)
                                    {
                                        v.RowFilter = "Direccion LIKE " + s2;
                                        if (v.Count == 0)
                                        {

                                            // The phone and NIF cleanups change dato, and s2 is
                                            // rebuilt from the cleaned text before the LIKE
                                            // filters that follow.
                                            dato = dato.
                                                Replace("TELÉFONO", "").
                                                Replace("TELEFONO", "").
                                                Replace("FAX", "").
                                                Replace("TFNO", "").
                                                Replace("TELEF", "").
                                                Replace("TEL", "").
                                                Replace(":", "").
                                                Replace(" ", "").
                                                Replace(".", "").
                                                Replace("-", "").
                                                Replace("/", "");

                                            // The label removal is case-sensitive. For example,
                                            // "TEL: 91.555-01" becomes "9155501", but a lower-case
                                            // "Tel" would remain in the text.
                                            s2 = _connector.DbEmpresa.ToSql("%" + dato + "%");
                                            v.RowFilter = "Telefono LIKE " + s2;
                                            if (v.Count == 0)
                                            {
                                                v.RowFilter = "Telefono2 LIKE " + s2;
                                                if (v.Count == 0)
                                                {
                                                    v.RowFilter = "Fax LIKE " + s2;
                                                    if (v.Count == 0)
                                                    {
                                                        // The last stage upper-cases the text, drops NIF and
                                                        // CIF labels, and tries a LIKE on the NIF.
                                                        dato = dato.ToUpper().Replace("NIF", "").Replace("N.I.F.", "").Replace("CIF", "").Replace("C.I.F.", "");
                                                        s2 = _connector.DbEmpresa.ToSql("%" + dato + "%");
                                                        v.RowFilter = "Nif LIKE " + s2;
                                                    }
                                                }
                                            }

                                        }
                                    }
                                }
                            }
                        }
                    }
                }
                // The count is the match count of the last stage that ran, and the first row of
                // that stage fills the result.
                numRegistros = v.Count;

                if (numRegistros > 0)
                {
                    // Only these eight columns are copied; the remaining cached columns are not
                    // returned.
                    tercero.Codigo = Text.ToStringNullSafe(v[0]["Codigo"]);
                    tercero.Nombre = Text.ToStringNullSafe(v[0]["Nombre"]);
                    tercero.VatType = Text.ToStringNullSafe(v[0]["TipIva"]);
                    tercero.PaymentMethod = Text.ToStringNullSafe(v[0]["ForPag"]);
                    tercero.DocPag = Text.ToStringNullSafe(v[0]["DocPag"]);
                    tercero.Tarifa = Text.ToStringNullSafe(v[0]["Tarifa"]);
                    tercero.Banco = Text.ToStringNullSafe(v[0]["CodBan"]);
                    tercero.TaxId = Text.ToStringNullSafe(v[0]["Nif"]);

                    return tercero;
                }
                else
                {
                    // Fallback for loose searches: progressively shorter versions of the text are
                    // searched exactly, looking for a single unambiguous match.
                    if (!busquedaExacta && !soloCodigo)
                    {
                        // nLen is measured after any cleanup above, and quotes are then removed
                        // from the working text.
                        int nLen = dato.Length;

                        dato = dato.Replace("'", "");
                        int cont = 1;
                        while (true)
                        {
                            // Trimming stops once the text is 6 characters or fewer, or half the
                            // measured length or less. Odd passes drop two characters from the
                            // start, even passes two from the end. For example, 10 characters
                            // become 8 by a front cut, then 6 by a back cut, then trimming stops,
                            // giving two exact searches.
                            if (dato.Length <= 6 || dato.Length <= nLen / 2)
                                break;
                            if (cont.IsOdd())
                            {
                                dato = dato.Substring(2);
                            }
                            else
                            {
                                dato = dato.Substring(0, dato.Length - 2);
                            }

                            // Nested calls pass busquedaExacta true, so they do not trim again. A
                            // single match wins, while several matches stop the trimming as
                            // ambiguous.
                            __DatosTercero recprov = GetTercero(dato, true, soloCodigo, out numRegistros);
                            if (numRegistros == 1)
                            {
                                return recprov;
                            }
                            else if (numRegistros > 1)
                            {
                                break;
                            }
                            cont++;
                        }
                    }

                    // Every way out of the trimming loop without a single match reports zero
                    // matches, including the ambiguous case.
                    numRegistros = 0;
                    return tercero;
                }
            }

            public static object[] GetKeyValues(string codTercero)
            {
                // Wraps the code as a single-element key array in the form BuscarRegistro expects.
                return new object[] { codTercero };
            }
        }

        #endregion
    }
}
