using StrMaestroDX;

namespace SymeNexW.Tables
{
  /// <summary>
  /// Maestro de usuarios
  /// </summary>
  public class __UsersMaster : __Maestro
  {
    /// <summary>
    /// Constructor, pasar la configuración para acceder a la tabla.
    /// </summary>
    /// <param name="sdf"></param>
    public __UsersMaster(__SDF sdf)
      : base(sdf.Cnx, sdf.User?.UsersTable, 300)
    {
    }
  }
}
