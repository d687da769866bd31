/*
 * Converts between CLR values and database values, using DBNull.Value for null and, for strings,
 * for empty text too.
 */
using System;

namespace Rallavik.Privilix
{
    public static class DbValue
    {
        public static object FromString(string value)
        {
            return !string.IsNullOrEmpty(value) ? value : DBNull.Value;
        }

        public static object FromDate(DateTime? value)
        {
            return value.HasValue ? value.Value : DBNull.Value;
        }

        /// <summary>
        /// Convert.ToDateTime throws for values that are neither DateTime nor parseable text.
        /// </summary>
        public static DateTime? ToNullableDate(object value)
        {
            return value != null && value != DBNull.Value ? Convert.ToDateTime(value) : null;
        }

        public static bool ToBool(object value)
        {
            return value != null && value != DBNull.Value && Convert.ToBoolean(value);
        }

        public static string ToStringOrEmpty(object value)
        {
            return value == null || value == DBNull.Value ? "" : value.ToString();
        }

        /// <summary>
        /// Null becomes an empty string; anything else is trimmed and lowercased with the current
        /// culture, so " Oslo " gives "oslo".
        /// </summary>
        public static string Normalize(string value)
        {
            return value == null ? "" : value.Trim().ToLower();
        }
    }
}
