using System.Text.Json;
using DorriTix.Models;

namespace DorriTix.Json
{
    public static class JsonFra
    {
        public static Invoice GetFra(string jsonString)
        {
            // Case-insensitive matching lets keys such as "numero_factura" bind to the upper-case
            // names.
            JsonSerializerOptions options = new JsonSerializerOptions
            {
                PropertyNameCaseInsensitive = true
            };

            // Convertir el JSON string a nuestro modelo
            return JsonSerializer.Deserialize<Invoice>(jsonString, options);
        }

        /// <summary>
        /// Obtiene el valor de una columna adicional del JSON
        /// </summary>
        /// <param name="fra">La factura del JSON</param>
        /// <param name="columnName">Nombre de la columna a buscar</param>
        /// <returns>El valor de la columna o null si no existe</returns>
        public static string GetColumnValue(Invoice fra, string columnName)
        {
            // Unlike the attribute mapping, this key lookup is case-sensitive unless the
            // dictionary was created otherwise. A key present with a null value also returns null.
            if (fra.CamposAdicionales != null && fra.CamposAdicionales.ContainsKey(columnName))
            {
                return fra.CamposAdicionales[columnName]?.ToString();
            }
            return null;
        }
    }
}
