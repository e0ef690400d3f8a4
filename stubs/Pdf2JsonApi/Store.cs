// Stand-in for the PDF-to-JSON web API's database: its tenants (who may issue client keys) and the
// client API keys issued, kept as one JSON file and started from seed.json.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text.Json;

namespace Pdf2JsonApi
{
    public class Tenant { public string Name { get; set; } public string VatNumber { get; set; } public string ApiKey { get; set; } }

    public class ClientApiKey
    {
        public string ApiKey { get; set; }
        public string TenantName { get; set; }
        public string ClientName { get; set; }
        public string ClientVatNumber { get; set; }
        public DateTime CreatedAt { get; set; }
    }

    public class Store
    {
        public List<Tenant> Tenants { get; set; } = new();
        public List<ClientApiKey> ApiKeys { get; set; } = new();

        static readonly JsonSerializerOptions Options = new() { WriteIndented = true };
        string _path;

        /// <summary>Reads the data file; a missing one starts as a copy of the seed file.</summary>
        public static Store Open(string path, string seedPath)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(path)));
            if (!File.Exists(path)) File.Copy(seedPath, path);
            var store = JsonSerializer.Deserialize<Store>(File.ReadAllText(path), Options);
            store._path = path;
            return store;
        }

        public void Save()
        {
            string tmp = _path + ".tmp";
            File.WriteAllText(tmp, JsonSerializer.Serialize(this, Options));
            File.Move(tmp, _path, true);
        }
    }
}
