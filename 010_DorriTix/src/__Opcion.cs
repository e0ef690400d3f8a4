/*
 * Runs an ERP menu option by id, but only while the link is valid.
 */
using a3ERPActiveX;

namespace DorriTix
{
  public class __Opcion
  {
    private __PridaTec _pridaTec;
    public __Opcion( __PridaTec pridaTec )
    {
      _pridaTec = pridaTec;
    }
    /// <summary>
    /// Returns false without a link or with an invalid one; each call starts, runs and ends a new
    /// option object.
    /// </summary>
    public bool Ejecutar( string idOpcion )
    {
      if ( _pridaTec?.EnlaceValido ?? false )
      {
        Opcion op = new OpcionClass();
        op.Iniciar();
        op.IdOpcion = idOpcion;
        op.Ejecutar();
        op.Acabar();
        return true;
      }
      return false;
    }
  }
}
