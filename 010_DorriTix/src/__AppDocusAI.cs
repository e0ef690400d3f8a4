using Pdf2JsonClient;

namespace DorriTix
{
    /// <summary>
    /// La aplicación de FrmDocAI en el servicio PDF a JSON: la del banco de trabajo con su propio código,
    /// así que sus opciones DocAI_* están en DocusAI.yml (STR/DocusAI en la carpeta de datos del usuario).
    /// Argumentos: "ApiKey:clave".
    /// </summary>
    public class __AppDocusAI : __AppFW
    {
        public __AppDocusAI(string[] args) : base("DocusAI", args) { }
    }
}
