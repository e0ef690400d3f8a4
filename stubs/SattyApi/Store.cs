// Stand-in for the licence web API's database: the apps, products, organisations, contacts, users,
// licences with their detail lines and API keys, kept as one JSON file and started from seed.json.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text.Json;

namespace SattyApi
{
    public class App { public int AppID { get; set; } public string AppULID { get; set; } public string Name { get; set; } }

    public class Product
    {
        public int ProductID { get; set; }
        public string ProductULID { get; set; }
        public string SKU { get; set; }
        public string Name { get; set; }
        public int AppID { get; set; }
    }

    public class Organization
    {
        public long OrganizationID { get; set; }
        public string OrganizationULID { get; set; }
        public string Name { get; set; }
        public string NickName { get; set; }
        public string VatID { get; set; }
        public string Email { get; set; }
        public string PhoneNumber { get; set; }
        public string Website { get; set; }
        public long? ParentOrganizationID { get; set; }
        public DateTime CreatedAt { get; set; }
    }

    public class Contact
    {
        public long ContactID { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string FullName => ((FirstName ?? "") + " " + (LastName ?? "")).Trim();
        public string JobTitle { get; set; }
        public string Email { get; set; }
        public string PhoneNumber { get; set; }
        public string SecondaryPhoneNumber { get; set; }
        public long OrganizationID { get; set; }
        public long? OrgLocationID { get; set; }
        public int? AddressID { get; set; }
        public string Notes { get; set; }
        public DateTime CreatedAt { get; set; }
    }

    public class User
    {
        public int UserID { get; set; }
        public string UserULID { get; set; }
        public string Email { get; set; }
        public string Name { get; set; }
        public string NickName { get; set; }
        public string Password { get; set; }
        public string ProfileCode { get; set; }
        public long OrganizationID { get; set; }
        public long ContactID { get; set; }
        public bool IsActive { get; set; } = true;
        public DateTime CreatedAt { get; set; }
    }

    public class Licence
    {
        public long LicenceID { get; set; }
        public string LicenceULID { get; set; }
        public int AppID { get; set; }
        public long OrganizationID { get; set; }
        public long EndUserOrganizationID { get; set; }
        public DateTime CreatedAt { get; set; }
    }

    public class LicenceDetail
    {
        public long LicenceDetailID { get; set; }
        public long LicenceID { get; set; }
        public string LicenceULID { get; set; }
        public int ProductID { get; set; }
        public string ProductSKU { get; set; }
        public int QtyIncrement { get; set; }
        public string ProductDetail { get; set; }
        public string Notes { get; set; }
        public DateTime CreatedAt { get; set; }
    }

    public class ApiKeyEntry
    {
        public long ApiKeyID { get; set; }
        public string ApiKey { get; set; }
        public string Description { get; set; }
        public long OrgID { get; set; }
        public int AppID { get; set; }
        public DateTime CreatedAt { get; set; }
    }

    public class AppUsage
    {
        public string AppULID { get; set; }
        public string EndUserOrganizationULID { get; set; }
        public string AppVersion { get; set; }
        public string ComputerName { get; set; }
        public DateTime CreatedAt { get; set; }
    }

    public class Store
    {
        public List<App> Apps { get; set; } = new();
        public List<Product> Products { get; set; } = new();
        public List<Organization> Organizations { get; set; } = new();
        public List<Contact> Contacts { get; set; } = new();
        public List<User> Users { get; set; } = new();
        public List<Licence> Licences { get; set; } = new();
        public List<LicenceDetail> LicenceDetails { get; set; } = new();
        public List<ApiKeyEntry> ApiKeys { get; set; } = new();
        public List<AppUsage> AppUsageLog { get; set; } = new();

        static readonly JsonSerializerOptions Options = new() { WriteIndented = true };
        string _path;

        /// <summary>Reads the data file; a missing one starts as a copy of the seed file.</summary>
        public static Store Open(string path, string seedPath)
        {
            string dir = Path.GetDirectoryName(Path.GetFullPath(path));
            Directory.CreateDirectory(dir);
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

        public static string NewUlid() => System.Ulid.NewUlid().ToString();
    }
}
