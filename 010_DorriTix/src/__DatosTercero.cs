/*
 * A plain value struct holding eight text fields about a third party, with no logic or checks.
 */
namespace DorriTix
{
    public struct __DatosTercero
    {
        public string Codigo;
        public string Nombre;
        public string VatType;
        public string PaymentMethod;
        public string DocPag;
        public string Tarifa;
        public string Banco;
        public string TaxId;
    }
}
