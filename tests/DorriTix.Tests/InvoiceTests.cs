/*
 * Checks the validation that an invoice parsed from the service's JSON passes before booking. The
 * VAT rate and totals must agree, and a line with no discount or amount gets its amount from
 * quantity times price.
 */
using System;
using DorriTix.Json;
using Xunit;

namespace DorriTix.Tests
{
    /// <summary>The checks an invoice read by the service passes before it is booked.</summary>
    public class InvoiceTests
    {
        /// <summary>
        /// Fixes base 100 and VAT 21,00 while the rate and total vary, so only rate 21 with total
        /// 121,00 passes.
        /// </summary>
        static string Json(string iva, string total) =>
            "{\"BASE_IMPONIBLE\": \"100,00\", \"%IVA\": \"" + iva + "\", \"IMPORTE_IVA\": \"21,00\", \"TOTAL_FACTURA\": \"" + total + "\", " +
            "\"LINEAS_DE_FACTURA\": [{\"CANTIDAD\": 4, \"PRECIO\": \"25\", \"%DESCUENTO\": \"\", \"IMPORTE_LINEA\": \"100,00\"}]}";

        [Fact]
        public void CheckDataRefusesAWrongVatRateAndTotalsThatDontAddUp()
        {
            // Each failure throws a plain Exception whose message names the check that failed, IVA
            // for the rate and Total for the sum.
            Assert.True(JsonFra.GetFra(Json("21", "121,00")).CheckData());
            Assert.Contains("IVA", Assert.Throws<Exception>(() => JsonFra.GetFra(Json("16", "121,00")).CheckData()).Message);
            Assert.Contains("Total", Assert.Throws<Exception>(() => JsonFra.GetFra(Json("21", "120,00")).CheckData()).Message);
        }

        [Fact]
        public void LineWithoutDiscountOrAmountTakesQuantityTimesPrice()
        {
            var fra = JsonFra.GetFra("{\"BASE_IMPONIBLE\": \"100,00\", \"%IVA\": \"21\", \"IMPORTE_IVA\": \"21,00\", \"TOTAL_FACTURA\": \"121,00\", " +
                "\"LINEAS_DE_FACTURA\": [{\"CANTIDAD\": 4, \"PRECIO\": \"25\"}]}");
            Assert.True(fra.CheckData());
            // With no discount and no amount, the line amount is 4 × 25 = 100.
            Assert.Equal(100m, fra.Lineas[0].ImporteLinea_dec);
        }
    }
}
