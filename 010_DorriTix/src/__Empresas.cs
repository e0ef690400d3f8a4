/*
 * Reads company records from the EMPRESAS table of the system database reached through __PridaTec.
 * Single-field lookups select by DESCRIPCION, and the shorter overloads use the active company and
 * the current user. Listings can be limited to the companies linked to a user through
 * __EMPRESASUSUARIO. Values pass through ToSql, but column lists are put into the SQL text exactly
 * as given.
 */
using a3ERPActiveX;
using VALRITO.Data;
using System.Data;

namespace DorriTix
{
  public class __Empresas
  {
    private __PridaTec _sax;
    public const string TABLA = "EMPRESAS";



    public __Empresas( __PridaTec sax_ )
    {
      _sax = sax_;
    }
    /// <summary>
    /// With a null link, null is passed on to ObtenerStringArray.
    /// </summary>
    public string[] ListaEmpresas => __PridaTec.ObtenerStringArray( _sax?.ListaEmpresas );





    /// <summary>
    /// The active company's name is the DESCRIPCION key for the lookup.
    /// </summary>
    public string GetValue_s( string campo ) => GetValue_s( _sax.EmpresaActiva, campo );
    public string GetDatabaseName() => GetValue_s( "DATABASENAME" );
    public string GetDatabaseName( string empresa ) => GetValue_s( empresa, "DATABASENAME" );
    public int GetValue_int( string campo ) => GetValue_int( _sax.EmpresaActiva, campo );

    public string GetValue_s( string empresa, string campo )
    {
      string sql = GetSelectQuery( _sax.DbSistema, empresa, campo );
      return _sax.DbSistema.GetValue_s( sql );
    }
    public int GetValue_int( string empresa, string campo )
    {
      string sql = GetSelectQuery( _sax.DbSistema, empresa, campo );
      return _sax.DbSistema.GetValue_int( sql );
    }


    public DataTable GetEmpresasUsuario( string columns = "E.DESCRIPCION" )
    {
      return GetEmpresasUsuario( _sax.Usuario, columns );
    }
    public DataTable GetEmpresasUsuario( string usuario, string columns = "E.DESCRIPCION" )
    {
      return GetEmpresasUsuario( _sax.DbSistema, usuario, columns );
    }
    /// <summary>
    /// For user U1 the query reads SELECT E.DESCRIPCION FROM EMPRESAS E JOIN __EMPRESASUSUARIO EU
    /// ... WHERE EU.USUARIO = ToSql("U1") ORDER BY E.DESCRIPCION. A blank user lists all companies.
    /// </summary>
    public static DataTable GetEmpresasUsuario( IDb dbSistema, string usuario, string columns = "E.DESCRIPCION" )
    {
      string sql = "SELECT " + columns + " FROM EMPRESAS E ";
      if ( !string.IsNullOrWhiteSpace( usuario ) )
      {
        sql += " JOIN __EMPRESASUSUARIO EU ON EU.IDEMP=E.IDEMPRESA WHERE EU.USUARIO = " + dbSistema.ToSql( usuario );
      }
      sql += " ORDER BY E.DESCRIPCION";
      return dbSistema.GetDataTable( sql, "Table", DataTableMethods.Fill, CommandBehavior.CloseConnection );
    }
    public DataTable GetEmpresas( string columns = "DESCRIPCION" )
    {
      return GetEmpresas( _sax.DbSistema, columns );
    }
    public static DataTable GetEmpresas( IDb dbSistema, string columns = "DESCRIPCION" )
    {
      string sql = "SELECT " + columns + " FROM EMPRESAS E ";
      sql += " ORDER BY E.DESCRIPCION";
      return dbSistema.GetDataTable( sql, "Table", DataTableMethods.Fill, CommandBehavior.CloseConnection );
    }

    /// <summary>
    /// Reads from the active company's database, not from the system database.
    /// </summary>
    public bool EsMultiempresa()
    {
      string sql = @"SELECT ACTMULTIEMPRESA FROM DATOSCONFIG";
      return _sax.DbEmpresa.GetValue_bool( sql );
    }

    /// <summary>
    /// campos may hold a comma-separated column list.
    /// </summary>
    public static string GetSelectQuery( IDb db, string empresa, string campos )
    {
      return "SELECT " + campos + " FROM EMPRESAS WHERE DESCRIPCION=" + db.ToSql( empresa );
    }


  }
}
