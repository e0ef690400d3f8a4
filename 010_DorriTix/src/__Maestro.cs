/*
 * Wraps an ERP master-file object, such as articles, accounts, customers, suppliers or banks, or
 * any master named by string, created in the constructor. State is not cached: each check reads
 * Maestro.Estado. Operations open the master with Iniciar when it is not active, find records by
 * the key fields the subclass returns from GetCamposClave, and assign values by their runtime
 * type. They save through Guarda and close with Acabar. Most writes cancel a pending edit or
 * insert before passing an exception on. Navigation, filter and selection members call the object
 * directly.
 */
using System;
using a3ERPActiveX;
using VALRITO.Types;

namespace DorriTix
{
  public abstract class __Maestro : IDisposable
  {
    public enum NombresMaestros
    {
      ARTICULOS = 0,
      CUENTAS = 1,
      CLIENTES = 2,
      PROVEEDORES = 3,
      BANCOS = 4
    }



    public bool EstadoActivo => Maestro.Estado == EstadoMaestro.EsActivo;
    public bool EstadoNoActivo => Maestro.Estado == EstadoMaestro.EsNoActivo;
    public bool EstadoEdicion => Maestro.Estado == EstadoMaestro.EsEdicion;
    public bool EstadoNuevo => Maestro.Estado == EstadoMaestro.EsNuevo;



    public string NombreMaestro { get; }
    public abstract string ManTipoMaestro { get; }
    public string[] CamposClave { get; }



    public a3ERPActiveX.Maestro Maestro { get; private set; }
    private Enlace Enlace { get; }
    public bool OmitirMensajes
    {
      get => Maestro.OmitirMensajes;
      set => Maestro.OmitirMensajes = value;
    }



    /// <summary>
    /// GetCamposClave is a virtual call made from the base constructor, so an override runs before
    /// the subclass constructor body and must not rely on fields that body sets.
    /// </summary>
    public __Maestro( Enlace enlace, NombresMaestros nombreMaestro )
    {
      Enlace = enlace;
      NombreMaestro = nombreMaestro.ToString();
      CamposClave = GetCamposClave();
      CrearObjetos();
    }
    public __Maestro( Enlace enlace, string nombreMaestro )
    {
      Enlace = enlace;
      NombreMaestro = nombreMaestro;
      CamposClave = GetCamposClave();
      CrearObjetos();
    }
    public bool ExisteCampo( string campo ) => Maestro.ExisteCampo( campo );
    protected abstract string[] GetCamposClave();
    /// <summary>
    /// Comparison ignores case via ToUpper; campo must not be null.
    /// </summary>
    public bool CampoEsClave( string campo )
    {
      foreach ( string s in CamposClave )
      {
        if ( s.ToUpper() == campo.ToUpper() )
        {
          return true;
        }
      }
      return false;
    }
    private bool CrearObjetos()
    {
      Maestro = new MaestroClass();
      return true;
    }
    private int NCamposClave => CamposClave.Length;




    /// <summary>
    /// Opens only when not already active and returns whether the master is active afterwards, so
    /// false means opening failed.
    /// </summary>
    protected bool Iniciar()
    { 
      if ( !EstadoActivo )
      { 
        Maestro.Iniciar( NombreMaestro ); 
      } 
      return EstadoActivo;
    }
    /// <summary>
    /// Ends only an active master and always returns true.
    /// </summary>
    public virtual bool Acabar()
    {
      if ( EstadoActivo ) Maestro?.Acabar();
      return true;
    }
    /// <summary>
    /// Cancels only a pending edit or insert; other states are left alone.
    /// </summary>
    private bool Cancelar()
    {
      if ( EstadoEdicion || EstadoNuevo )
      {
        Maestro?.Cancelar();
      }
      return true;
    }
    /// <summary>
    /// Cancels pending changes and drops the object without calling Acabar.
    /// </summary>
    public void Dispose()
    {
      Cancelar();
      Maestro = null;
    }
    /// <summary>
    /// Reads each field as a variant, in the order given; a null field list returns null.
    /// </summary>
    public object[] GetValues( string[] campos )
    {
      if ( campos == null ) return null;
      int len = campos.Length;
      var res = new object[len];
      for ( int i = 0; i < len; i++ )
      {
        res[i] = Maestro.get_AsVariant( campos[i] );
      }
      return res;
    }
    public string[] GetValues_s( string[] campos )
    {
      if ( campos == null ) return null;
      int len = campos.Length;
      var res = new string[len];
      for ( int i = 0; i < len; i++ )
      {
        res[i] = Maestro.get_AsString( campos[i] );
      }
      return res;
    }
    /// <summary>
    /// Looks up a single key value. If the master was not active it is opened just for this call
    /// and closed in finally, but a master the caller opened stays open. A record that is not found
    /// gives null instead of an exception, and other errors are wrapped with the code and the field
    /// list.
    /// </summary>
    public string[] GetValues_s( string codigo, string[] campos )
    {
      if ( string.IsNullOrWhiteSpace( codigo ) ) return null;
      bool tempOpened = false;
      if ( !EstadoActivo )
      { 
        tempOpened = true; 
        Iniciar(); 
      }
      try
      {
        object[] values = new object[] { codigo };
        if ( BuscarRegistro( values, true ) )
        {
          return GetValues_s( campos );
        }
        return null;
      }
      catch ( Exception ex )
      {
        string cc = String.Join( ",", campos );
        throw new Exception( $"GetValues_s({codigo},{cc})", ex );
      }
      finally { if ( tempOpened ) Acabar(); }
    }
    /// <summary>
    /// A blank field returns null, while a blank code or a missing record returns an empty string.
    /// </summary>
    public string GetValue_s( string codigo, string campo )
    {
      if ( string.IsNullOrWhiteSpace( campo ) ) return null;
      var vv = GetValues_s( codigo, new string[] { campo } );
      if ( vv == null ) return string.Empty;
      return vv[0];
    }


    private bool Nuevo()
    {
      Maestro.Nuevo();
      return true;
    }
    public bool AsignarValores( string[] campos, object[] valores ) =>
      MaestroAsignarValores( Maestro, campos, valores );
    /// <summary>
    /// Pairs fields and values up to the shorter array: three fields and two values assign only the
    /// first two. The method always returns true.
    /// </summary>
    public static bool MaestroAsignarValores( a3ERPActiveX.Maestro maestro, string[] campos, object[] valores )
    {
      if ( campos == null || valores == null ) return true;
      int n = campos.Length;
      int n2 = valores.Length;
      if ( n == 0 || n2 == 0 ) return true;
      for ( int i = 0; i < Math.Min( n, n2 ); i++ )
      {
        MaestroAsignarValor( maestro, campos[i], valores[i] );
      }
      return true;
    }
    /// <summary>
    /// Booleans, Int16 and Int32, Single and Double, and dates are written through typed setters.
    /// Dates are written as text in day/month/four-digit-year form. Any other type goes through
    /// ToString, and only if PuedoAsignar allows that field and text. The texts "NULL" and "EMPTY"
    /// write null and an empty string. A null value writes null only under the same PuedoAsignar
    /// check.
    /// </summary>
    public static bool MaestroAsignarValor( a3ERPActiveX.Maestro maestro, string campo, object valor )
    {
      if ( string.IsNullOrWhiteSpace( campo ) ) return false;
      if ( valor == null )
      {
        if ( __PridaTec.PuedoAsignar( campo, null ) ) maestro.set_AsString( campo, null );
        return true;
      }
      switch ( Type_.GetBasicDataType( valor.GetType() ) )
      {
        case Type_.BasicDataTypes.BooleanType:
          maestro.set_AsBoolean( campo, Convert.ToBoolean( valor ) );
          return true;
        case Type_.BasicDataTypes.Int16Type:
        case Type_.BasicDataTypes.Int32Type:
          maestro.set_AsInteger( campo, Convert.ToInt32( valor ) );
          return true;
        case Type_.BasicDataTypes.SingleType:
        case Type_.BasicDataTypes.DoubleType:
          maestro.set_AsFloat( campo, Convert.ToDouble( valor ) );
          return true;
        case Type_.BasicDataTypes.DateTimeType:
        case Type_.BasicDataTypes.DateOnlyType:
          maestro.set_AsString( campo, Convert.ToDateTime( valor ).ToString( "dd/MM/yyyy" ) );
          return true;
      }
      if ( __PridaTec.PuedoAsignar(campo, valor.ToString() ) )
      {
        if(valor.ToString()=="NULL")
        {
          maestro.set_AsString( campo, null );
        }
        else if ( valor.ToString() == "EMPTY" )
        {
          maestro.set_AsString( campo, string.Empty );
        }
        else
        {
          maestro.set_AsString( campo, valor.ToString() );
        }
      }
      return true;
    }
    /// <summary>
    /// Starts, creates a blank record, assigns values and saves without overwrite. A numeric code
    /// comes from NuevoCodigoNum only when the master has exactly one key field, calcularCampoClave
    /// is true and campos names no key field; in that case campos must not be null. On any error
    /// the insert is cancelled, and the exception is wrapped with the master name, the fields and
    /// the values.
    /// </summary>
    public bool NuevoRegistro( string[] campos, object[] valores, bool acabarAlGuardar, bool calcularCampoClave = false )
    {
      try
      {
        Iniciar();
        Nuevo();
        if ( NCamposClave == 1 & calcularCampoClave )
        {
          bool tengo = false;
          foreach ( var c in campos )
          {
            if ( CampoEsClave( c ) )
            {
              tengo = true;
              break;
            }
          }
          if ( !tengo )
          {
            string codigo = Maestro.NuevoCodigoNum();
            Maestro.set_AsString( CamposClave[0], codigo );
          }
        }
        AsignarValores( campos, valores );
        return Guarda( false, acabarAlGuardar );
      }
      catch ( Exception e )
      {
        Cancelar();
        string msg = "Error grabando nuevo registro de " + NombreMaestro + "\nCampos: " + Array_.ToString( campos ) + "\nValores: " + Array_.ToString( Array_.CopyToStringArray( valores ) );
        throw new Exception( msg, e );
      }
    }
    protected bool Edita()
    {
      Maestro.Edita();
      return __PridaTec.TodoOk( Enlace );
    }
    /// <summary>
    /// Assumes the record to change is already current; saves with overwrite true.
    /// </summary>
    protected bool Actualizar( string[] campos, object[] valores, bool acabarAlGuardar = true )
    {
      Edita();
      AsignarValores( campos, valores );
      return Guarda( true, acabarAlGuardar );
    }
    /// <summary>
    /// BuscarRegistro is called without omitting its not-found exception, so a missing key throws
    /// from inside the search.
    /// </summary>
    public bool Actualizar( object[] valoresClave, string[] campos, object[] valores, bool acabarAlGuardar = true )
    {
      try
      {
        if ( BuscarRegistro( valoresClave ) )
        {
          return Actualizar( campos, valores, acabarAlGuardar );
        }
        throw new Exception( "Registro no encontrado" );
      }
      catch ( Exception e )
      {
        Cancelar();
        throw e;
      }
    }
    /// <summary>
    /// Deletes the current record and always ends the session in finally, even after success.
    /// </summary>
    public bool Borrar()
    {
      try
      {
        Maestro.Borrar();
        return true;
      }
      catch ( Exception e )
      {
        Cancelar();
        throw e;
      }
      finally
      {
        Acabar();
      }
    }
    /// <summary>
    /// Returns false for a missing record only when omitirExcepcionNoEncontrado is true; otherwise
    /// the search throws.
    /// </summary>
    public bool Borrar( object[] valoresClave, bool omitirExcepcionNoEncontrado = false )
    {
      try
      {
        Iniciar();
        if ( BuscarRegistro( valoresClave, omitirExcepcionNoEncontrado ) )
        {
          return Borrar();
        }
        return false;
      }
      catch ( Exception e )
      {
        Cancelar();
        throw e;
      }
    }
    protected bool Guarda( bool sobreescribir, bool acabarAlGuardar )
    {
      try
      {
        Maestro.Guarda( sobreescribir );
        return __PridaTec.TodoOk( Enlace );
      }
      catch ( Exception e )
      {
        Cancelar();
        throw e;
      }
      finally
      {
        if ( acabarAlGuardar ) Acabar();
      }
    }
    public bool CambiarCodigo( string anterior, string nuevo )
    {
      Maestro.CambiarCodigo( anterior, nuevo );
      return true;
    }
    public bool Duplicar( Object codigoOrigen, Object codigoDuplicado, String parametros )
    {
      Maestro.Duplicar( codigoOrigen, codigoDuplicado, parametros );
      return true;
    }
    /// <summary>
    /// Opens the screen named by ManTipoMaestro in edit mode, passing the pair Codigo/codigo;
    /// always returns true.
    /// </summary>
    public bool WinEditar( string codigo )
    {
      string[] cond = new[] { "Accion", "Edicion" };
      string[] evol = new[] { "Codigo", codigo };
      object[] parametros = new object[] { 2, cond, evol };
      Varios av = new Varios();
      av.LlamarVisual( ManTipoMaestro, parametros );
      return true;
    }
    public string WinSeleccionar() => Maestro.Seleccionar();
    public string[] WinSeleccionar2() => __PridaTec.ObtenerStringArray( Maestro.Seleccionar2() );

    /// <summary>
    /// Opens the master when needed and leaves it open. There must be at least as many key values
    /// as key fields. A single-field key passes one value, and a composite key passes the whole
    /// array. Every error, not-found included, is rethrown with the master name and values, such as
    /// " -&gt; A -&gt; 7" for keys A and 7.
    /// </summary>
    public bool BuscarRegistro( object[] valoresClave, bool omitirExcepcionNoEncontrado = false )
    {
      try
      { 
        if ( !EstadoActivo )
        {
          Iniciar();
        }
        if ( valoresClave == null || valoresClave.Length < NCamposClave )
        {
          throw new Exception( "Clave a buscar incorrecta" );
        }
        bool res;
        if ( NCamposClave == 1 )
        {
          res = Maestro.Buscar( valoresClave[0] );
        }
        else
        {
          res = Maestro.Buscar( valoresClave );
        }
        if ( !res && !omitirExcepcionNoEncontrado )
        {
          throw new Exception( "Registro no encontrado" );
        }
        return res;
      }
      catch ( Exception ex )
      {
        string values = string.Empty;
        if ( valoresClave != null )
        {
          foreach ( var item in valoresClave )
          {
            values += $" -> {item}";
          }
        }
        throw new Exception( $"Error buscando registro de {NombreMaestro}: {values}", ex );
      }
    }
    public bool Primero()
    {
      Maestro.Primero();
      return __PridaTec.TodoOk( Enlace );
    }
    public bool Ultimo()
    {
      Maestro.Ultimo();
      return __PridaTec.TodoOk( Enlace );
    }
    public bool Anterior()
    {
      Maestro.Anterior();
      return __PridaTec.TodoOk( Enlace );
    }
    public bool Siguiente()
    {
      Maestro.Siguiente();
      return __PridaTec.TodoOk( Enlace );
    }
    public bool BOF => Maestro.BOF;
    public bool EOF => Maestro.EOF;
    public bool Filtrado
    {
      get => Maestro.Filtrado;
      set => Maestro.Filtrado = value;
    }
    public string Filtro
    {
      get => Maestro.Filtro;
      set => Maestro.Filtro = value;
    }
  }
}
