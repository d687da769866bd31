// MessageHandlerTargetingBase, the static value helpers the handlers call by that name or inherit through CommonHandler.
using System;
using System.Xml;
using System.Collections;
using System.Globalization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common
{
    public abstract class MessageHandlerTargetingBase
    {
        public static string GetCSValue(CS cs)
        {
            return cs == null ? null : cs.__V;
        }

        public static string GetCVValue(CV cv)
        {
            return cv == null ? null : cv.__V;
        }

        public static string GetCVKodeverk(CV cv)
        {
            return cv == null ? null : cv.__S;
        }

        public static string GetCVDN(CV cv)
        {
            return cv == null ? null : cv.__DN;
        }

        public static void GetCV(CV cv, out string value, out string kodeverk)
        {
            value = GetCVValue(cv);
            kodeverk = GetCVKodeverk(cv);
        }

        /// <summary>A KITH TS value (xs:dateTime text) for the date, or null.</summary>
        public static TS GetTS(DateTime? date)
        {
            if (date == null)
                return null;
            return new TS { __V = date.Value.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture) };
        }

        public static DateTime? GetTSValue(TS ts)
        {
            if (ts == null || string.IsNullOrEmpty(ts.__V))
                return null;
            return DateTime.Parse(ts.__V, CultureInfo.InvariantCulture);
        }

        /// <summary>The date to whole seconds, as KITH dateTime elements carry it.</summary>
        public static DateTime GetDateTime(DateTime date)
        {
            return new DateTime(date.Year, date.Month, date.Day, date.Hour, date.Minute, date.Second, date.Kind);
        }

        /// <summary>The date as given, fractions of a second included.</summary>
        public static DateTime GetDateTimeExact(DateTime date)
        {
            return date;
        }

        /// <summary>A decimal as XML writes it (invariant culture), e.g. a number of units; PO's EksisterendeTjeneste.</summary>
        public static string GetDecimal(decimal value)
        {
            return XmlConvert.ToString(value);
        }

        /// <summary>The caller's number text as a decimal, read as XML writes it.</summary>
        public static decimal GetDecimal(string value)
        {
            return XmlConvert.ToDecimal(value);
        }

        /// <summary>A double as XML writes it (invariant culture); PO's TjenesteBehov.</summary>
        public static string GetDouble(double value)
        {
            return XmlConvert.ToString(value);
        }

        /// <summary>The caller's number text as a double, read as XML writes it.</summary>
        public static double ParseDouble(string value)
        {
            return XmlConvert.ToDouble(value);
        }

        public static decimal? GetMOValue(MO mo)
        {
            return mo == null || !mo.__VSpecified ? null : mo.__V;
        }

        public static string GetMOUnit(MO mo)
        {
            return mo == null ? null : mo.__U;
        }

        /// <summary>The value of a boolean as XML writes it ("true"/"false"), or null when it is not given.</summary>
        public static string GetBLValue(BL bl)
        {
            return bl == null || !bl.__VSpecified ? null : System.Xml.XmlConvert.ToString(bl.__V);
        }

        /// <summary>The value of a quantity without its unit.</summary>
        public static string GetPQValue(PQ pq)
        {
            return GetPQValue(pq, out string unit);
        }

        public static string GetPQValue(PQ pq, out string unit)
        {
            unit = pq == null ? null : pq.__U;
            return pq == null || !pq.__VSpecified ? null : pq.__V;
        }

        /// <summary>
        /// The next item of a list, or the default value at its end; the list is then read from the
        /// start again.
        /// </summary>
        public static T GetNext<T>(ICollection collection, ref IEnumerator enumerator)
        {
            if (collection == null)
                return default(T);
            if (enumerator == null)
                enumerator = collection.GetEnumerator();
            if (enumerator.MoveNext())
                return (T)enumerator.Current;
            enumerator = null;
            return default(T);
        }
    }
}
