using VALRITO.Types;

namespace DorriTix
{
    /// <summary>
    /// Cartera (payables and receivables) of the active company: the due items the ERP writes for an invoice.
    /// </summary>
    public class __Cartera
    {
        private __PridaTec _pridaTec;

        public __Cartera(__PridaTec pridaTec)
        {
            _pridaTec = pridaTec;
        }

        /// <summary>
        /// Número de cartera de una factura, 0 si no tiene
        /// </summary>
        /// <param name="idFactura">Id de la factura</param>
        /// <param name="esCompra">True=Factura de compra, false=Factura de venta</param>
        public decimal FraDimeNumCartera(decimal idFactura, bool esCompra)
        {
            string sql = "SELECT NUMCARTERA FROM CARTERA WHERE " + (esCompra ? "IDFACC" : "IDFACV") + "=@p0";
            return DataRow_.GetValue_decimal(_pridaTec.DbEmpresa.GetQueryValueWithParameters(sql, idFactura));
        }
    }
}
