/*
 * Checks an ERP session opened by Login: the company it starts in, looking up a supplier by a
 * written tax number, and switching companies with its two events, including a switch that a
 * handler cancels.
 */
using System;
using System.Collections.Generic;
using Xunit;
using static DorriTix.Tests.Ui;

namespace DorriTix.Tests
{
    /// <summary>__PridaTec's session with the ERP: login, the company it opens, company switches.</summary>
    public class ErpTests
    {
        [Fact]
        public void LoginOpensTheDefaultCompanyAndAWrongPasswordIsRefused()
        {
            using (var erp = Login())
            {
                Assert.Equal("DEMO", erp.EmpresaActiva);
                Assert.Equal(new[] { "DEMO", "PRUEBAS" }, erp.ListaEmpresas);
                Assert.Equal("A3DEMO", erp.DbEmpresa.Database);
                Assert.Equal("B99999999", erp.Tables.DatosEmpTable.NifEmpresa);
            }
            // A wrong password must throw an Exception whose message holds "Login incorrecto".
            // Assert.Throws needs that exact type, so an exception of a derived type fails the
            // test.
            var refused = Assert.Throws<Exception>(() => Login("wrong"));
            Assert.Contains("Login incorrecto", refused.Message);
        }

        [Fact]
        public void SupplierIsFoundByItsWrittenNifAndAMissingCodeHasNoValue()
        {
            using (var erp = Login())
            {
                // The written text "CIF: B-33333333", with its prefix and hyphen, must resolve to
                // supplier 3, and the out count must be 1.
                Assert.Equal("3", erp.Proveedor.GetTercero("CIF: B-33333333", true, false, out int n).Codigo);
                Assert.Equal(1, n);
                // A code with no supplier must give an empty string, not null or an exception.
                Assert.Equal("", erp.Proveedor.GetValue_s("999", "NOMPRO"));
            }
        }

        [Fact]
        public void CompanySwitchRaisesItsEventsAndACancelledOneKeepsTheCompany()
        {
            using (var erp = Login())
            {
                var seen = new List<string>();
                erp.CambiandoEmpresa += (s, e) => seen.Add("cambiando " + e.Empresa);
                erp.EmpresaCambiada += (s, e) => seen.Add("cambiada " + e.Empresa);
                Assert.True(erp.CambiarEmpresa("PRUEBAS"));
                Assert.Equal(new[] { "cambiando PRUEBAS", "cambiada PRUEBAS" }, seen);
                Assert.Equal("PRUEBAS INDUSTRIALES S.A.", erp.Tables.DatosEmpTable.NombreEmpresa);

                // Setting Cancel in a CambiandoEmpresa handler must make CambiarEmpresa return
                // false. The active company and its database must then stay on PRUEBAS.
                erp.CambiandoEmpresa += (s, e) => e.Cancel = true;
                Assert.False(erp.CambiarEmpresa("DEMO"));
                Assert.Equal("PRUEBAS", erp.EmpresaActiva);
                Assert.Equal("A3PRUEBAS", erp.DbEmpresa.Database);
            }
        }
    }
}
