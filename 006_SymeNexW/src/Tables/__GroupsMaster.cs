using VALRITO.Data;
using StrMaestroDX;

namespace SymeNexW.Tables
{
  /// <summary>
  /// Maestro de grupos
  /// </summary>
  public class __GroupsMaster : __Maestro
  {
    /// <summary>
    /// Constructor, pasar la configuración para acceder a la tabla.
    /// </summary>
    /// <param name="sdf"></param>
    public __GroupsMaster(__SDF sdf)
      : base(sdf.Cnx, sdf.GroupsTable, 300)
    {
    }
  }
}
