using System;
using System.Data;
using System.Globalization;
using System.Linq;

namespace VALRITO.Types
{
    public static class Type_
    {
        public enum BasicDataTypes
        {
            StringType, BooleanType, Int16Type, Int32Type, Int64Type, SingleType, DoubleType, DecimalType, DateTimeType, DateOnlyType, Other,
            // The names the older callers give the text type.
            String = StringType, Texto = StringType, Texts = StringType, cadena = StringType, isDataText = StringType, varchar = StringType
        }

        public static BasicDataTypes GetBasicDataType(Type type)
        {
            switch (Type.GetTypeCode(Nullable.GetUnderlyingType(type) ?? type))
            {
                case TypeCode.String: case TypeCode.Char: return BasicDataTypes.StringType;
                case TypeCode.Boolean: return BasicDataTypes.BooleanType;
                case TypeCode.Byte: case TypeCode.SByte: case TypeCode.Int16: return BasicDataTypes.Int16Type;
                case TypeCode.UInt16: case TypeCode.Int32: return BasicDataTypes.Int32Type;
                case TypeCode.UInt32: case TypeCode.Int64: case TypeCode.UInt64: return BasicDataTypes.Int64Type;
                case TypeCode.Single: return BasicDataTypes.SingleType;
                case TypeCode.Double: return BasicDataTypes.DoubleType;
                case TypeCode.Decimal: return BasicDataTypes.DecimalType;
                case TypeCode.DateTime: return BasicDataTypes.DateTimeType;
                default: return BasicDataTypes.Other;
            }
        }
    }

    public static class Array_
    {
        public static string ToString(string[] values) => values == null ? "" : string.Join(", ", values);
        public static string[] CopyToStringArray(object[] values) => values?.Select(Text.ToStringNullSafe).ToArray() ?? new string[0];
    }

    /// <summary>Conversions of values read from rows: null and DBNull give the type's empty value.</summary>
    public static class DataRow_
    {
        private static bool IsNull(object v) => v == null || v == DBNull.Value;

        public static string GetValue_s(object value) => Text.ToStringNullSafe(value);

        public static int GetValue_int(object value) =>
            IsNull(value) ? 0 : value is string s ? Text.ToInt(s) : Convert.ToInt32(value, CultureInfo.InvariantCulture);

        public static decimal GetValue_decimal(object value) =>
            IsNull(value) ? 0 : value is string s ? s.ToDecimal() : Convert.ToDecimal(value, CultureInfo.InvariantCulture);

        public static double GetValue_Double(object value) =>
            IsNull(value) ? 0 : value is string s ? (double)s.ToDecimal() : Convert.ToDouble(value, CultureInfo.InvariantCulture);

        public static bool GetValue_bool(object value) =>
            !IsNull(value) && (value is string s ? Text.ToBoolean(s) : Convert.ToBoolean(value, CultureInfo.InvariantCulture));
    }

    public static class Extensions
    {
        public static int ToInt(this string text) => Text.ToInt(text);
        public static bool ToBoolean(this string text) => Text.ToBoolean(text);

        /// <summary>The number in text (current culture), 0 when it holds none.</summary>
        public static decimal ToDecimal(this string text) =>
            decimal.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, out decimal d) ? d : 0;

        /// <summary>The date in text (current culture, else invariant), DateTime.MinValue when it holds none.</summary>
        public static DateTime ToDate(this string text) =>
            DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, out var d) ||
            DateTime.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, out d) ? d : DateTime.MinValue;

        /// <summary>The text after from up to to (or the end); empty when from is missing.</summary>
        public static string GetSubstring(this string text, string from, string to, StringComparison comparison)
        {
            int i = (text ?? "").IndexOf(from, comparison);
            if (i < 0) return "";
            i += from.Length;
            int j = text.IndexOf(to, i, comparison);
            return j < 0 ? text.Substring(i) : text.Substring(i, j - i);
        }

        public static bool IsOdd(this int value) => value % 2 != 0;
    }
}

namespace VALRITO.Types
{
    public static class Number
    {
        /// <summary>Whether the text is a number in the current culture.</summary>
        public static bool IsNumeric(string text) =>
            decimal.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, out _);
    }

    public static class Date
    {
        private static readonly string[] Dias = { "DO", "LU", "MA", "MI", "JU", "VI", "SA" };
        /// <summary>The day of the week in two Spanish letters (LU, MA... DO).</summary>
        public static string WeekDayAbreviature_ES(DateTime date) => Dias[(int)date.DayOfWeek];
    }
}

namespace VALRITO.Util
{
    /// <summary>Functions of the namespace (a module for Visual Basic).</summary>
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static class __Util
    {
        /// <summary>The day of the year as three digits (1 January: "001").</summary>
        public static string JulianDate(DateTime date) => date.DayOfYear.ToString("000");
    }
}
