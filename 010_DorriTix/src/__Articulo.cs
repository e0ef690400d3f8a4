namespace DorriTix
{
    /// <summary>
    /// Maestro de artículos de a3ERP (tabla ARTICULO)
    /// </summary>
    public class __Articulo : __Maestro
    {
        public override string ManTipoMaestro => "manArticulo";

        public __Articulo(__PridaTec pridaTec) : base(pridaTec.Enlace, NombresMaestros.ARTICULOS) { }

        protected override string[] GetCamposClave() => new string[] { "CODART" };
    }
}
