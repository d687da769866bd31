/*
 * Stand-alone extension helpers for SQL parameters, WinForms binding, enum parsing and
 * descriptions, version numbers, date formatting, and file name and string splitting. They share
 * no state and need no call order. ParseEnum is also used by NotDBNull in the SQL extensions to
 * turn stored text into enum values.
 */
namespace OPUS.BusinessLogic.Extensions
{
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Data.SqlClient;
    using System.Linq;
    using System.Threading;
    using System.Windows.Forms;
    using System;

    /// <summary>
    ///   Contains general extension methods.
    /// </summary>
    public static class GenericExtensionClass
    {
        /// <summary>
        /// Wraps one parameter in a new single-element list for methods that take a parameter
        /// collection.
        /// </summary>
        public static List<SqlParameter> AsList(this SqlParameter p)
        {
            List<SqlParameter> paramList = new List<SqlParameter>();
            paramList.Add(p);
            return paramList;
        }

        /// <summary>Returns the BindingManagerBase for a specific DataGridView.</summary>
        /// <returns>The BindingManagerBase for <b>dg</b>.</returns>
        public static BindingManagerBase GetBindingManager(this DataGridView dg)
        {
            // Indexing BindingContext with the grid's own DataSource and DataMember returns the
            // manager the grid is bound through, so position changes made through it show in the
            // grid.
            return dg.BindingContext[dg.DataSource, dg.DataMember];
        }

        public static T ParseEnum<T>(this string s)
        {
            try
            {
                // Enum.Parse here is case-sensitive and also accepts numeric strings even when no
                // member has that value. A null or unknown name ends in the wrapping exception
                // below, which keeps the original as InnerException.
                return (T)Enum.Parse(typeof(T), s);
            }
            catch (Exception ex)
            {
                throw new Exception("Unable to parse string: " + s + " to enum: " + typeof(T).Name, ex);
            }

        }

        // General extensions to the object class
        /// <summary>
        ///   Returns DBNull.Value when the called object is null (else the object itself).
        /// </summary>
        /// <returns>DBNull.Value when the called object is null (else the object itself).</returns>
        public static object NotNull(this object o)
        {
            // Maps null to DBNull.Value, the form ADO.NET expects for a database NULL.
            return o ?? DBNull.Value;
        }

        public static short MajorAndMinor(this Version ver)
        {
            // Joins the digits as text rather than adding them: major 2 and minor 10 give 210. A
            // result above 32767 makes Convert.ToInt16 throw OverflowException.
            return Convert.ToInt16(ver.Major.ToString() + ver.Minor.ToString());
        }

        public static string ToLocalTimeString(this DateTime date, bool datePartOnly = false)
        {
            // Formats with the UI culture; with datePartOnly set it keeps the text before the
            // first space, which is the date part in cultures that put a space between date and
            // time.
            string result = date.ToString(Thread.CurrentThread.CurrentUICulture);
            return datePartOnly ? result.Split(' ').First() : result;
        }

        /// <summary>
        /// Produces month/day/year with unpadded parts plus a zero-padded 24-hour time with
        /// milliseconds, independent of culture; hour 9, minute 5, second 2 and 40 ms give
        /// 09:05:02.040.
        /// </summary>
        public static string ToSQLDate(this DateTime date)
        {
            string sDate;
            string year = Convert.ToString(date.Year);
            string month = Convert.ToString(date.Month);
            string day = Convert.ToString(date.Day);
            sDate = month + "/" + day + "/" + year;

            string sTime;
            string hour = Convert.ToString(date.Hour);
            hour = hour.PadLeft(2, char.Parse("0"));
            string minute = Convert.ToString(date.Minute);
            minute = minute.PadLeft(2, char.Parse("0"));
            string second = Convert.ToString(date.Second);
            second = second.PadLeft(2, char.Parse("0"));
            string ms = Convert.ToString(date.Millisecond);
            ms = ms.PadLeft(3, char.Parse("0"));
            sTime = hour + ":" + minute + ":" + second + "." + ms;

            return sDate + " " + sTime;
        }

        /// <summary>
        /// Same month/day/year part as ToSQLDate, without the time.
        /// </summary>
        public static string ToSQLDateShort(this DateTime date)
        {
            string year = Convert.ToString(date.Year);
            string month = Convert.ToString(date.Month);
            string day = Convert.ToString(date.Day);
            return month + "/" + day + "/" + year;
        }

        public static DateTime MaxValueSmallDateTime(this DateTime date)
        {
            // Ignores the date it is called on and returns midnight of the last day in SQL
            // Server's smalldatetime range.
            return new DateTime(2079, 6, 6);
        }

        /// <summary>
        /// Splits at the last dot: report.final.pdf gives report.final and pdf, and a name without
        /// a dot keeps the whole name with an empty extension. For .gitignore the extension is
        /// gitignore, but filename stays .gitignore because startIndex is 0.
        /// </summary>
        public static void ExtractFileNameAndExtension(this string filenameWithExtension, out string filename, out string extension)
        {
            if (String.IsNullOrEmpty(filenameWithExtension))
            {
                throw new ArgumentNullException("filenameWithExtension");
            }

            filename = filenameWithExtension;
            extension = "";

            string[] parts = filenameWithExtension.Split('.');
            if (parts.Length > 1)
            {
                extension = parts.Last();

                int startIndex = filenameWithExtension.LastIndexOf("." + extension);
                if (startIndex > 0)
                {
                    filename = filenameWithExtension.Substring(0, startIndex);
                }
            }
        }

        /// <summary>
        /// Enumerates splitted string based on maximum length.
        /// </summary>
        /// <param name="str">The source string</param>
        /// <param name="maxLength">Maximum length for each result.</param>
        /// <returns>The collection of splitted string.</returns>
        public static IEnumerable<string> SplitByLength(this string str, int maxLength)
        {
            // This is a lazy iterator, so a null str throws only when enumeration starts. Length
            // 10 with maxLength 4 yields chunks of 4, 4 and 2 characters, and an empty string
            // yields nothing. maxLength must be positive.
            for (int index = 0; index < str.Length; index += maxLength)
            {
                yield return str.Substring(index, Math.Min(maxLength, str.Length - index));
            }
        }

        public static string GetDescription(this Enum value)
        {
            // value must be a single defined member; a combined flags value or an undefined number
            // has no field of that name, so GetField returns null. A member without a Description
            // attribute gives an empty string.
            object[] attributes = value.GetType().GetField(value.ToString()).GetCustomAttributes(typeof(DescriptionAttribute), true);

            if (attributes.Length > 0)
            {
                // we're only getting the first description we find
                // others will be ignored
                return ((DescriptionAttribute)attributes[0]).Description;
            }

            return string.Empty;
        }
    }
}
