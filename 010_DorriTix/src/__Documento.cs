using a3ERPActiveX;
using VALRITO.Types;
using System;

namespace DorriTix
{
  public abstract class __Documento
  {
    public enum TiposDocumentos
    {
      OFERTA = 0,
      PEDIDO = 1,
      ALBARAN = 2,
      DEPOSITO = 3,
      FACTURA = 4,
    }


    public bool EsCompra { get; }
    public bool Iniciado { get; protected set; }
    public TiposDocumentos TipoDocumento { get; }


    /// <summary>
    /// The constructor does not start the document: Iniciado stays false until a subclass's Iniciar
    /// sets it.
    /// </summary>
    public __Documento( TiposDocumentos tipoDocumento, __PridaTec x, bool esCompra )
    {
      activeX = x;
      TipoDocumento = tipoDocumento;
      Iniciado = false;
      EsCompra = esCompra;
    }



    protected abstract bool Iniciar();
    public abstract bool Cancelar();
    public abstract decimal Grabar();
    public abstract bool Acabar();
    public abstract void Dispose();



    /// <summary>
    /// Passes action 2 with the pairs Accion/Edicion and IdDocu/id to the screen named by
    /// ManTipoDocumento, and returns true whatever the call does.
    /// </summary>
    public bool WinEditar( int id )
    {
      string[] cond = new string[] { "Accion", "Edicion" };
      string[] evol = new string[] { "IdDocu", id.ToString() };
      object[] parametros = new object[] { 2, cond, evol };
      Varios av = new Varios();
      av.LlamarVisual( ManTipoDocumento, parametros );
      return true;
    }
    public abstract string ManTipoDocumento { get; }



    /// <summary>
    /// The result of Cancelar is ignored; only Acabar's result is returned.
    /// </summary>
    public bool Cancelar_Acabar()
    {
      Cancelar();
      return Acabar();
    }
    /// <summary>
    /// If Grabar throws, the Acabar call here is skipped, so Grabar must end the document itself on
    /// failure.
    /// </summary>
    public decimal Grabar_Acabar()
    {
      decimal ret = Grabar();
      Acabar();
      return ret;
    }





    public abstract bool ValidarArtBloqueado { get; set; }
    public abstract bool ValidarPrecios { get; set; }
    public abstract bool AvisarCentroCosteCabecera { get; set; }
    public abstract bool AvisarStock { get; set; }
    public abstract bool AvisarRiesgo { get; set; }
    public abstract bool OmitirMensajes { get; set; }





    /// <summary>
    /// A blank field name returns true and writes nothing. With ignorarValoresVacios, a null or ""
    /// value is skipped, but a value of spaces is still written. After a failed write the document
    /// has been cancelled and finished, so the caller cannot keep using it.
    /// </summary>
    public virtual bool AsStringCab( string campo, string valor, bool ignorarValoresVacios )
    {
      if ( string.IsNullOrWhiteSpace( campo ) ) return true;
      if ( ignorarValoresVacios && String.IsNullOrEmpty( valor ) ) return true;
      AsStringCab_( campo, valor );
      if ( activeX.TodoOk() ) return true;
      Cancelar_Acabar();
      return false;
    }
    /// <summary>
    /// Index i of camposCab pairs with index i of valoresCab, and the loop runs to the last field
    /// name. A null name array writes nothing and returns true; a failed field throws after the
    /// document has already been cancelled and finished.
    /// </summary>
    public bool AsStringCab( string[] camposCab, string[] valoresCab, bool ignorarValoresVacios )
    {
      if ( camposCab != null )
      {
        int n = camposCab.GetUpperBound( 0 );
        for ( int i = 0; i <= n; i++ )
        {
          if ( !AsStringCab( camposCab[i] , valoresCab[i], ignorarValoresVacios ) ) throw new Exception( "Error grabando cabecera" );
        }
      }
      return true;
    }
    protected abstract bool AsStringCab_( string campo, string valor );

    public virtual bool AsIntegerCab( string campo, int valor )
    {
      if ( string.IsNullOrWhiteSpace( campo ) ) return true;
      AsIntegerCab_( campo, valor );
      if ( activeX.TodoOk() ) return true;
      Cancelar_Acabar();
      return false;
    }
    public bool AsIntegerCab( string[] camposCabI, int[] valoresCabI )
    {
      if ( camposCabI != null )
      {
        int n = camposCabI.GetUpperBound( 0 );
        for ( int i = 0; i <= n; i++ )
        {
          if ( !AsIntegerCab( camposCabI[i], valoresCabI[i] ) ) throw new Exception( "Error grabando cabecera" );
        }
      }
      return true;
    }
    protected abstract bool AsIntegerCab_( string campo, int valor );

    public virtual bool AsFloatCab( string campo, double valor )
    {
      if ( string.IsNullOrWhiteSpace( campo ) ) return true;
      AsFloatCab_( campo, valor );
      if ( activeX.TodoOk() ) return true;
      Cancelar_Acabar();
      return false;
    }
    public bool AsFloatCab( string[] camposCabF, double[] valoresCabF )
    {
      if ( camposCabF != null )
      {
        int n = camposCabF.GetUpperBound( 0 );
        for ( int i = 0; i <= n; i++ )
        {
          if ( !AsFloatCab( camposCabF[i], valoresCabF[i] ) ) throw new Exception( "Error grabando cabecera" );
        }
      }
      return true;
    }
    protected abstract bool AsFloatCab_( string campo, double valor );

    /// <summary>
    /// Works like the string overload, with no option to skip empty values.
    /// </summary>
    public bool AsBooleanCab( string[] camposCabB, bool[] valoresCabB )
    {
      if ( camposCabB != null )
      {
        int n = camposCabB.GetUpperBound( 0 );
        for ( int i = 0; i <= n; i++ )
        {
          if ( !AsBooleanCab( camposCabB[i], valoresCabB[i] ) ) throw new Exception( "Error grabando cabecera" );
        }
      }
      return true;
    }
    public virtual bool AsBooleanCab( string campo, bool valor )
    {
      if ( string.IsNullOrWhiteSpace( campo ) ) return true;
      AsBooleanCab_( campo, valor );
      if ( activeX.TodoOk() ) return true;
      Cancelar_Acabar();
      return false;
    }
    protected abstract bool AsBooleanCab_( string campo, bool valor );






    protected __PridaTec activeX;
  }
}
