namespace DorriTix
{
    /// <summary>
    /// Maestro de bancos de a3ERP (tabla BANCOS)
    /// </summary>
    public class __Banco : __Maestro
    {
        public override string ManTipoMaestro => "manBancos";

        public __Banco(__PridaTec pridaTec) : base(pridaTec.Enlace, NombresMaestros.BANCOS) { }

        protected override string[] GetCamposClave() => new string[] { "CODBAN" };

        /// <summary>
        /// Cuenta contable del banco
        /// </summary>
        public string DimeCuenta(string codBan) => GetValue_s(codBan, "CUENTA");

        /// <summary>
        /// Cuenta de riesgo del banco
        /// </summary>
        public string DimeCuentaRiesgo(string codBan) => GetValue_s(codBan, "CTARIESGO");
    }
}
