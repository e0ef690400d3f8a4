using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using VALRITO.Log;
using VALRITO.Types;

namespace VALRITO.Setup
{
    /// <summary>
    /// Settings read from a plain text file, one "Key: value" a line (the flat YAML form):
    /// "---" and lines starting with '#' are skipped, keys are matched in any case, quotes around a value are dropped.
    /// </summary>
    public class __SetupBase
    {
        public enum SetupTypes { PlainText }

        protected Dictionary<string, string> _values = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        public string SetupFile { get; protected set; } = "";

        public static Dictionary<string, string> Parse(string text)
        {
            var d = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (var raw in (text ?? "").Split('\n'))
            {
                string line = raw.Trim();
                int i = line.IndexOf(':');
                if (line.Length == 0 || line.StartsWith("#") || line == "---" || i <= 0) continue;
                string v = line.Substring(i + 1).Trim();
                if (v.Length >= 2 && (v[0] == '"' || v[0] == '\'') && v[v.Length - 1] == v[0]) v = v.Substring(1, v.Length - 2);
                d[line.Substring(0, i).Trim()] = v;
            }
            return d;
        }

        public bool Exists(string key) => _values.ContainsKey(key);
        public string GetValue(string key) => GetValue(key, "");
        public string GetValue(string key, string defaultValue) => _values.TryGetValue(key, out var v) ? v : defaultValue;
        /// <summary>emptyAsDefault also gives the default for a key that is present but blank.</summary>
        public string GetValue(string key, bool emptyAsDefault, string defaultValue)
        {
            string v = GetValue(key, defaultValue);
            return emptyAsDefault && string.IsNullOrWhiteSpace(v) ? defaultValue : v;
        }
        public bool GetValue_bool(string key) => GetValue_bool(key, false);
        public bool GetValue_bool(string key, bool defaultValue) => Exists(key) ? Text.ToBoolean(GetValue(key)) : defaultValue;
    }

    public class __Setup : __SetupBase
    {
        /// <summary>Reads file when it exists; a missing file leaves every key at its default.</summary>
        public __Setup(string file, SetupTypes type = SetupTypes.PlainText)
        {
            SetupFile = file;
            if (System.IO.File.Exists(file)) _values = Parse(System.IO.File.ReadAllText(file));
        }

        /// <summary>The forced file when one is given, else "appCode.yml" in the program's folder.</summary>
        public static string GetAppSetupFile(string appCode, string forcedAppSetupFile) =>
            !string.IsNullOrWhiteSpace(forcedAppSetupFile) ? forcedAppSetupFile : Path.Combine(Sys.Info.Application.Directory, appCode + ".yml");
    }

    /// <summary>
    /// An application with a code and a setup file. Arguments: "AppSetupFile:path" forces the setup file,
    /// "/help" or "/?" calls ShowHelp.
    /// </summary>
    public class __SetupApp
    {
        public const string ARG_SETUP_FILE = "AppSetupFile:";
        private __Setup _appSetup;

        public __SetupApp(string appCode, string[] args = null)
        {
            AppCode = appCode;
            Args = args ?? Environment.GetCommandLineArgs().Skip(1).ToArray();
            Logger.AppCode = appCode;
            ForcedAppSetupFile = Args.Where(a => a.StartsWith(ARG_SETUP_FILE, StringComparison.OrdinalIgnoreCase))
                                     .Select(a => a.Substring(ARG_SETUP_FILE.Length)).LastOrDefault() ?? "";
            if (Args.Any(a => a == "/help" || a == "/?")) ShowHelp();
        }

        public string AppCode { get; }
        public string[] Args { get; }
        public string ForcedAppSetupFile { get; }
        public __Setup AppSetup => _appSetup ?? (_appSetup = CreateSetup());

        protected virtual __Setup CreateSetup() => new __Setup(__Setup.GetAppSetupFile(AppCode, ForcedAppSetupFile));

        protected virtual bool ShowHelp() => false;
    }
}
