using System;
using System.Globalization;
using System.Linq;
using System.Security.Cryptography;
using System.Text;

namespace VALRITO.Types
{
    /// <summary>Text helpers.</summary>
    public static class Text
    {
        /// <summary>Separator token of GetFirstValue meaning the first tab or space.</summary>
        public const string TabOrSpace = "[[TabOrSpace]]";

        private static readonly byte[] Key = Encoding.ASCII.GetBytes("k7#Qm2!xR9vT");

        /// <summary>
        /// Reversible encoding of a settings value (Decrypt gives it back with the same seed):
        /// the UTF-8 bytes XOR a fixed key shifted by seed, in Base64.
        /// </summary>
        public static string Encrypt(string text, int seed) => Convert.ToBase64String(Xor(Encoding.UTF8.GetBytes(text ?? ""), seed));

        public static string Decrypt(string encrypted, int seed) => Encoding.UTF8.GetString(Xor(Convert.FromBase64String(encrypted ?? ""), seed));

        private static byte[] Xor(byte[] data, int seed) =>
            data.Select((b, i) => (byte)(b ^ (byte)(Key[i % Key.Length] + seed + i))).ToArray();

        /// <summary>Pads on the left to length; longer text is cut to length only when truncate.</summary>
        public static string AlignRight(string text, int length, char pad, bool truncate = false)
        {
            text = text ?? "";
            return text.Length > length && truncate ? text.Substring(text.Length - length) : text.PadLeft(length, pad);
        }

        /// <summary>Pads on the right to length; longer text is cut to length only when truncate.</summary>
        public static string AlignLeft(string text, int length, char pad, bool truncate = false)
        {
            text = text ?? "";
            return text.Length > length && truncate ? text.Substring(0, length) : text.PadRight(length, pad);
        }

        /// <summary>
        /// The text before the first separator (TabOrSpace: the first tab or space); text keeps what follows it.
        /// With no separator the whole text is returned and text becomes empty.
        /// </summary>
        public static string GetFirstValue(ref string text, string separator, StringComparison comparison)
        {
            text = text ?? "";
            int i, len;
            if (separator == TabOrSpace)
            {
                i = text.IndexOfAny(new[] { '\t', ' ' });
                len = 1;
            }
            else
            {
                i = string.IsNullOrEmpty(separator) ? -1 : text.IndexOf(separator, comparison);
                len = separator?.Length ?? 0;
            }
            string first = i < 0 ? text : text.Substring(0, i);
            text = i < 0 ? "" : text.Substring(i + len);
            return first;
        }

        /// <summary>The integer in text (current culture, decimals cut), 0 when it holds none.</summary>
        public static int ToInt(string text) =>
            decimal.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, out decimal d) ? (int)d : 0;

        /// <summary>True for 1, -1, true, t, s, si, sí, y, yes (any case); false for anything else.</summary>
        public static bool ToBoolean(string text) =>
            new[] { "1", "-1", "true", "t", "s", "si", "sí", "y", "yes" }.Contains((text ?? "").Trim().ToLowerInvariant());

        public static string ToStringNullSafe(object value) => value == null || value == DBNull.Value ? "" : value.ToString();

        /// <summary>A short stable hash of text (hex MD5), fit for a file name.</summary>
        public static string StrHash(string text)
        {
            using (var md5 = MD5.Create())
                return string.Concat(md5.ComputeHash(Encoding.UTF8.GetBytes(text ?? "")).Select(b => b.ToString("x2")));
        }
    }
}
