/*
 * Models an invoice read from JSON. Its amounts are kept as strings and turned into decimals on
 * every read through GetDecimalValue or GetPercentValue, so any change to a string shows up at
 * once. CheckData validates in a fixed order: the VAT rate, then base plus VAT against the total,
 * then each line through CheckLine, which may fill in missing line values before the lines are
 * summed against the base. JSON properties that are not mapped here end up in CamposAdicionales.
 */
using System;
using System.Collections.Generic;
using System.Text.Json.Serialization;
using VALRITO.Types;
using VALRITO.Sys;

namespace DorriTix.Models
{
    /// <summary>
    /// Clase que representa una factura con todos los campos necesarios.
    /// </summary>
    public class Invoice
    {
        [JsonPropertyName("FECHA_FACTURA")]
        public string FechaFactura { get; set; }

        public DateTime FechaFactura_date
        {
            get { return FechaFactura.ToDate(); }
        }

        [JsonPropertyName("NUMERO_FACTURA")]
        public string NumeroFactura { get; set; }

        [JsonPropertyName("CIF_EMISOR")]
        public string CifEmisor { get; set; }

        [JsonPropertyName("NOMBRE_EMISOR")]
        public string NombreEmisor { get; set; }

        [JsonPropertyName("CIF_CLIENTE")]
        public string CifCliente { get; set; }

        [JsonPropertyName("NOMBRE_CLIENTE")]
        public string NombreCliente { get; set; }

        [JsonPropertyName("LINEAS_DE_FACTURA")]
        public List<InvoiceLine> Lineas { get; set; } = new List<InvoiceLine>();

        [JsonPropertyName("BASE_IMPONIBLE")]
        [JsonConverter(typeof(NumberToStringConverter))]
        public string BaseImponible { get; set; }

        public decimal BaseImponible_dec { get { return GetDecimalValue(BaseImponible); } }

        /// <summary>
        /// The VAT rate may arrive as 21, "21%" or the fraction 0.21, and PorcentajeIva_dec reads
        /// all three as 21.
        /// </summary>
        [JsonPropertyName("%IVA")]
        [JsonConverter(typeof(NumberToStringConverter))]
        public string PorcentajeIva { get; set; }
 
        public decimal PorcentajeIva_dec
        {
            get { return GetPercentValue(PorcentajeIva); }
        }

        /// <summary>
        /// Comes from the scaled rate, so a rate outside GetVatCode's cases gives an empty code.
        /// </summary>
        public string VatCode
        {
            get { return GetVatCode(PorcentajeIva_dec); }
        }

        [JsonPropertyName("IMPORTE_IVA")]
        [JsonConverter(typeof(NumberToStringConverter))]
        public string ImporteIva { get; set; }

        public decimal ImporteIva_dec { get { return GetDecimalValue(ImporteIva); } }

        [JsonPropertyName("TOTAL_FACTURA")]
        [JsonConverter(typeof(NumberToStringConverter))]
        public string Total { get; set; }

        public decimal Total_dec { get { return GetDecimalValue(Total); } }

        /// <summary>
        /// Collects the JSON properties not bound above, and JsonFra.GetColumnValue reads extra
        /// columns from here.
        /// </summary>
        [JsonExtensionData]
        public Dictionary<string, object> CamposAdicionales { get; set; }

        public bool CheckData()
        {
            // The rate is compared after scaling, so 0.10 and 10 both pass, while any other rate
            // shows an alert and then throws.
            switch (PorcentajeIva_dec)
            {
                case 0:
                case 4:
                case 10:
                case 21:
                    break;
                default:
                    DxFW.Alerts.Show("IVA no válido", "El porcentaje de IVA indicado en la factura no es válido: "+PorcentajeIva,"");
                    throw new Exception("Porcentaje de IVA no válido: " + PorcentajeIva);
            }
            // Comprobar que los importes suman correctamente
            if (BaseImponible_dec + ImporteIva_dec != Total_dec)
            {
                // The comparison is exact, with no tolerance: a base of 100.00 and VAT of 21.00
                // need a total of exactly 121.00.
                DxFW.Alerts.Show("Total no válido", $"El total de la factura no coincide con la suma de base imponible más IVA.\n\nBase imponible: {BaseImponible_dec}\nIVA: {ImporteIva_dec}\nTotal: {Total_dec}" ,"");
                throw new Exception("Total de factura no válido");
            }
            //  Comprobar que las líneas suman correcatamente
            if (Lineas.Count > 0)
            {
                // Reached only when there is at least one line, so an invoice without lines passes
                // on its header totals alone.
                decimal totalLineas = 0;
                foreach (var line in Lineas)
                {
                    // CheckLine runs before the amount is added because it may write ImporteLinea,
                    // for example replacing a zero amount with the computed one.
                    CheckLine(line);
                    totalLineas += line.ImporteLinea_dec;
                }
                if (totalLineas != BaseImponible_dec)
                {
                    throw new Exception("Las líneas no suman la base imponible");
                }
            }
            // Only ever returns true, and every failure is reported by an exception.
            return true;
        }

        /// <summary>
        /// Computes quantity × price × (1 − discount/100) and rounds it to two decimals via "F2",
        /// so 3 × 2.50 with a 10% discount gives 6.75. A zero stored amount is replaced by that
        /// value. When the amounts differ and there is no discount, a zero quantity or a zero price
        /// is solved from the amount and the line is checked again. With amount 10 and price 3 the
        /// quantity becomes 3.33, whose product 9.99 then throws.
        /// </summary>
        private bool CheckLine(InvoiceLine line)
        {
            decimal importeCalculado = (line.Cantidad_dec * line.Precio_dec * (1 - line.PorcentajeDescuento_dec / 100)).ToString("F2").ToDecimal();
            if (line.ImporteLinea_dec == 0)
            {
                line.ImporteLinea = importeCalculado.ToString("F2");
            }
            if (line.ImporteLinea_dec != 0 && line.ImporteLinea_dec != importeCalculado)
            {
                if (line.PorcentajeDescuento_dec == 0)
                {
                    if (line.Cantidad_dec == 0 && line.Precio_dec != 0)
                    {
                        line.Cantidad = (line.ImporteLinea_dec / line.Precio_dec).ToString("F2");
                        return CheckLine(line);
                    }
                    if (line.Precio_dec == 0 && line.Cantidad_dec != 0)
                    {
                        line.Precio = (line.ImporteLinea_dec / line.Cantidad_dec).ToString("F2");
                        return CheckLine(line);
                    }
                }
                throw new Exception($"El importe de la línea {line.NumeroLinea} no es correcto: {line.ImporteLinea_dec} != {line.Cantidad_dec} x {line.Precio_dec} " + (line.PorcentajeDescuento_dec != 0 ? " x (1-" + line.PorcentajeDescuento + "/100)" : ""));
            }
            return true;
        }

        /// <summary>
        /// Takes whole rates or their fractions, so 0.21 and 21 both give ORD21. Decimal labels
        /// match by value, so 21.00 matches too, and an unlisted rate gives an empty string.
        /// </summary>
        public static string GetVatCode(decimal vatPercent)
        {
            switch (vatPercent)
            {
                case 0: return "EXE";
                case .10M: return "RED10";
                case .4M:
                case 4: return "SRE4";
                case 10: return "RED10";
                case .21M:
                case 21: return "ORD21";
                default: return string.Empty;
            }
        }

        /// <summary>
        /// Removes percent signs and spaces and reads null as 0. A result strictly between 0 and 1
        /// is treated as a fraction, so "0.21" gives 21, while 1 stays 1.
        /// </summary>
        public static decimal GetPercentValue(string percent)
        {
            string percentValue = (percent ?? "0").Replace("%", "").Trim().Replace(" ","");
            decimal result = percentValue.ToDecimal();
            if (result > 0 && result < 1)
            {
                result = result * 100;
            }
            return result;
        }

        /// <summary>
        /// Swaps the separator only when the string has the other mark and not
        /// Info.DecimalSeparator. With "." as separator, "12,5" becomes "12.5", and strings holding
        /// both marks pass unchanged.
        /// </summary>
        public static decimal GetDecimalValue(string numberString)
        {
            string decimalSeparator = Info.DecimalSeparator;
            numberString = numberString ?? "0";
            if (decimalSeparator == ".")
            {
                if (numberString.Contains(",") && !numberString.Contains("."))
                {
                    numberString = numberString.Replace(",", ".");
                }
            }
            else
            {
                if (numberString.Contains(".") && !numberString.Contains(decimalSeparator))
                {
                    numberString = numberString.Replace(".", decimalSeparator);
                }
            }
            return numberString.ToDecimal();
        }
    }
}
