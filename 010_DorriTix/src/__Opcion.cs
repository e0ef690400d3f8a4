using a3ERPActiveX;

namespace DorriTix
{
  /// <summary>
  /// Runs an ERP option through a short-lived Opcion object.
  /// </summary>
  public class __Opcion
  {
    private __PridaTec _x;
    public __Opcion( __PridaTec x )
    {
      _x = x;
    }
    public bool Ejecutar( string idOpcion )
    {
      // A null link or an invalid one returns false without creating the ActiveX object.
      if ( _x?.EnlaceValido ?? false )
      {
        Opcion op = new OpcionClass();
        op.Iniciar();
        op.IdOpcion = idOpcion;
        op.Ejecutar();
        op.Acabar();
        op = null;
        return true;
      }
      return false;
    }
  }
}
