/*
 * Models one invoice line whose numeric fields are kept as strings and parsed to decimals on each
 * read through Invoice's shared helpers. Invoice.CheckLine reads these values and may write some
 * back. The VAT rate, lot and serial number have no mapped key, so they are found by scanning the
 * extension data in CamposAdicionalesLinea.
 */
using System;
using System.Collections.Generic;
using System.Text.Json.Serialization;

namespace DorriTix.Models
{
    /// <summary>
    /// Clase que representa una línea de factura con todos los campos necesarios.
    /// </summary>
    public class InvoiceLine
    {
        [JsonPropertyName("NUMERO_LINEA")]
        public string NumeroLinea { get; set; }

        [JsonPropertyName("CODIGO")]
        public string Codigo { get; set; }

        [JsonPropertyName("DESCRIPCION")]
        public string Descripcion { get; set; }

        [JsonPropertyName("CANTIDAD")]
        [JsonConverter(typeof(NumberToStringConverter))]
        public string Cantidad { get; set; }

        public decimal Cantidad_dec { get { return Invoice.GetDecimalValue(Cantidad); } }

        [JsonPropertyName("PRECIO")]
        [JsonConverter(typeof(NumberToStringConverter))]
        public string Precio { get; set; }

        public decimal Precio_dec { get { return Invoice.GetDecimalValue(Precio); } }

        [JsonPropertyName("%DESCUENTO")]
        [JsonConverter(typeof(NumberToStringConverter))]
        public string PorcentajeDescuento { get; set; }

        public decimal PorcentajeDescuento_dec { get { return Invoice.GetPercentValue(PorcentajeDescuento); } }

        [JsonPropertyName("IMPORTE_LINEA")]
        [JsonConverter(typeof(NumberToStringConverter))]
        public string ImporteLinea { get; set; }

        public decimal ImporteLinea_dec { get { return Invoice.GetDecimalValue(ImporteLinea); } }

        /// <summary>
        /// Returns, as text, the first extra field whose upper-cased key contains "IVA", in
        /// dictionary enumeration order. It is empty when nothing matches or there are no extras.
        /// </summary>
        public string PorcentajeIva {
            get
            {
                foreach (KeyValuePair<string, object> campo in CamposAdicionalesLinea ?? new Dictionary<string, object>())
                {
                    if (campo.Key.ToUpper().Contains("IVA"))
                    {
                        return campo.Value.ToString();
                    }
                }
                return string.Empty;
            }
        }
        
        /// <summary>
        /// Goes through GetPercentValue, so a line rate of 0.21 reads as 21.
        /// </summary>
        public decimal PorcentajeIva_dec { get { return Invoice.GetPercentValue(PorcentajeIva); } }

        /// <summary>
        /// Uses the same key scan as PorcentajeIva, matching "LOTE".
        /// </summary>
        public string Lote {
            get
            {
                foreach (KeyValuePair<string, object> campo in CamposAdicionalesLinea ?? new Dictionary<string, object>())
                {
                    if (campo.Key.ToUpper().Contains("LOTE"))
                    {
                        return campo.Value.ToString();
                    }
                }
                return string.Empty;
            }
        }

        /// <summary>
        /// Uses the same scan, matching "SERIE" anywhere in the key, such as NUMERO_SERIE.
        /// </summary>
        public string NumeroSerie {
            get
            {
                foreach (KeyValuePair<string, object> campo in CamposAdicionalesLinea ?? new Dictionary<string, object>())
                {
                    if (campo.Key.ToUpper().Contains("SERIE"))
                    {
                        return campo.Value.ToString();
                    }
                }
                return string.Empty;
            }
        }

        /// <summary>
        /// Receives every line property not mapped above, and the three scanning properties read
        /// from it.
        /// </summary>
        [JsonExtensionData]
        public Dictionary<string, object> CamposAdicionalesLinea { get; set; }
    }
}
