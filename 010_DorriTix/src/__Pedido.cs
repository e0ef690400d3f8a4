/*
 * Sales or purchase order built on __Documento. It sends the header setters and the validation
 * flags straight to the order object. Iniciar creates and starts the object and sets Iniciado.
 * Grabar adds the order; on failure it cancels, finishes and throws. Acabar and Dispose end the
 * object and clear Iniciado.
 */
using a3ERPActiveX;
using System;

namespace DorriTix
{
  public class __Pedido : __Documento
  {
    /// <summary>
    /// The edit screen name depends on whether this is a purchase or a sale.
    /// </summary>
    public override string ManTipoDocumento => EsCompra ? "manPedidoC" : "manPedidoV";

    public override bool ValidarArtBloqueado { get => Pedido.ValidarArtBloqueado; set => Pedido.ValidarArtBloqueado = value; }
    public override bool ValidarPrecios { get => Pedido.ValidarPrecios; set => Pedido.ValidarPrecios = value; }
    public override bool AvisarCentroCosteCabecera { get => Pedido.AvisarCentroCosteCabecera; set => Pedido.AvisarCentroCosteCabecera = value; }
    /// <summary>
    /// AvisarStock has no backing value: it always reads false and ignores writes.
    /// </summary>
    public override bool AvisarStock { get => false; set { } }
    public override bool AvisarRiesgo { get => Pedido.AvisarRiesgo; set => Pedido.AvisarRiesgo = value; }
    public override bool OmitirMensajes { get => Pedido.OmitirMensajes; set => Pedido.OmitirMensajes = value; }




    public Pedido Pedido { get; private set; }




    public __Pedido( __PridaTec x, bool esCompra ) : base( TiposDocumentos.PEDIDO, x, esCompra )
    {
    }


    protected override bool Iniciar()
    {
      Pedido = new PedidoClass();
      Pedido.Iniciar();
      Iniciado = true;
      return true;
    }
    /// <summary>
    /// Cancels only a started order; Iniciado stays true until Acabar.
    /// </summary>
    public override bool Cancelar()
    {
      if ( Iniciado )
      {
        Pedido.Cancela();
      }
      return true;
    }
    public override decimal Grabar()
    {
      decimal ret = Pedido.Anade();
      if ( activeX.TodoOk() ) return ret;
      Pedido.Cancela();
      Acabar();
      throw new Exception( "Error grabando pedido" );
    }
    /// <summary>
    /// Iniciado is cleared even if the order was never started, so a second call does not call
    /// Pedido.Acabar again.
    /// </summary>
    public override bool Acabar()
    {
      if ( Iniciado )
      {
        Pedido?.Acabar();
      }
      Iniciado = false;
      return true;
    }
    public override void Dispose()
    {
      Acabar();
      Pedido = null;
    }



    protected override bool AsStringCab_( string campo, string valor )
    {
      Pedido.set_AsStringCab( campo, valor );
      return true;
    }

    protected override bool AsIntegerCab_( string campo, int valor )
    {
      Pedido.set_AsIntegerCab( campo, valor );
      return true;
    }

    protected override bool AsFloatCab_( string campo, double valor )
    {
      Pedido.set_AsFloatCab( campo, valor );
      return true;
    }

    protected override bool AsBooleanCab_( string campo, bool valor )
    {
      Pedido.set_AsBooleanCab( campo, valor );
      return true;
    }





  }
}
