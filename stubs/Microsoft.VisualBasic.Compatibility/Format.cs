// Stands in for Microsoft.VisualBasic.Compatibility.VB6.Support.Format: VB6's Format function, with VB6's format
// strings (named formats, 0/#/,/. numbers, d/m/y/h/n/s dates where m after h means minutes, @ & < > text) and the
// regional settings of the current culture.
using System;
using System.Globalization;
using System.Text;
using Microsoft.VisualBasic;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    public sealed partial class Support
    {
        public static string Format(object Expression, string Style = "", FirstDayOfWeek DayOfWeek = FirstDayOfWeek.Sunday, FirstWeekOfYear WeekOfYear = FirstWeekOfYear.Jan1)
        {
            return VB6Format.Format(Expression, Style ?? "", DayOfWeek, WeekOfYear);
        }
    }

    internal static class VB6Format
    {
        private static CultureInfo Ci { get { return CultureInfo.CurrentCulture; } }

        internal static string Format(object value, string style, FirstDayOfWeek dow, FirstWeekOfYear woy)
        {
            if (value == null || value is DBNull) return "";
            if (!(value is string) && !(value is DateTime) && !(value is bool) && !IsNumber(value) && value is IConvertible)
            {
                // An object that reads as a value (an ADO Field, ...): format that value.
                IConvertible c = (IConvertible)value;
                switch (c.GetTypeCode())
                {
                    case TypeCode.DBNull: return "";
                    case TypeCode.DateTime: value = c.ToDateTime(Ci); break;
                    case TypeCode.String: value = c.ToString(Ci); break;
                    case TypeCode.Boolean: value = c.ToBoolean(Ci); break;
                    case TypeCode.Object: case TypeCode.Empty: break;
                    default: value = c.ToDecimal(Ci); break;
                }
            }
            string named = style.Trim().ToLowerInvariant();
            if (style.Length == 0) return General(value);

            switch (named)
            {
                case "general date": case "long date": case "medium date": case "short date":
                case "long time": case "medium time": case "short time":
                    {
                        DateTime? d = AsDate(value);
                        return d.HasValue ? NamedDate(d.Value, named) : Convert.ToString(value, Ci);
                    }
                case "general number": case "currency": case "fixed": case "standard": case "percent":
                case "scientific": case "yes/no": case "true/false": case "on/off":
                    {
                        double? n = AsNumber(value);
                        if (!n.HasValue) return Convert.ToString(value, Ci);
                        return NamedNumber(value is decimal ? (decimal)value : n.Value, n.Value, named);
                    }
            }

            StyleKind kind = Classify(style, value is DateTime);
            if (kind == StyleKind.Number)
            {
                double? n = AsNumber(value);
                if (n.HasValue) return CustomNumber(value is decimal ? (decimal)value : n.Value, style);
                return Convert.ToString(value, Ci);
            }
            if (kind == StyleKind.Date)
            {
                DateTime? d = AsDate(value);
                if (d.HasValue) return CustomDate(d.Value, style, dow, woy);
                return Convert.ToString(value, Ci);
            }
            return CustomString(General(value), style);
        }

        private static bool IsNumber(object v)
        {
            return v is byte || v is sbyte || v is short || v is ushort || v is int || v is uint || v is long || v is ulong
                || v is float || v is double || v is decimal;
        }

        private static string General(object value)
        {
            if (value is DateTime) return NamedDate((DateTime)value, "general date");
            if (value is bool) return (bool)value ? "True" : "False";
            // With no style, a double or float is written in round-trip form, so 0.1 + 0.2 comes
            // out as 0.30000000000000004; VB6's Format shows a double to at most 15 significant
            // digits and gives 0.3.
            if (value is double) return ((double)value).ToString("R", Ci);
            if (value is float) return ((float)value).ToString("R", Ci);
            return Convert.ToString(value, Ci);
        }

        private static double? AsNumber(object value)
        {
            if (value is bool) return (bool)value ? -1 : 0;
            if (value is DateTime) return ((DateTime)value).ToOADate();
            if (IsNumber(value)) return Convert.ToDouble(value, Ci);
            string s = value as string;
            if (s != null && double.TryParse(s.Trim(), NumberStyles.Any, Ci, out double d)) return d;
            return null;
        }

        private static DateTime? AsDate(object value)
        {
            if (value is DateTime) return (DateTime)value;
            if (IsNumber(value))
            {
                double d = Convert.ToDouble(value, Ci);
                if (d > -657435.0 && d < 2958466.0) return DateTime.FromOADate(d);
                return null;
            }
            string s = value as string;
            if (s != null)
            {
                if (DateTime.TryParse(s, Ci, DateTimeStyles.AllowWhiteSpaces | DateTimeStyles.NoCurrentDateDefault, out DateTime dt)) return dt;
                if (double.TryParse(s, NumberStyles.Any, Ci, out double n) && n > -657435.0 && n < 2958466.0) return DateTime.FromOADate(n);
            }
            return null;
        }

        private static string NamedDate(DateTime d, string named)
        {
            DateTimeFormatInfo f = Ci.DateTimeFormat;
            switch (named)
            {
                case "long date": return d.ToString(f.LongDatePattern, Ci);
                case "medium date": return d.ToString("dd-MMM-yy", Ci);
                case "short date": return d.ToString(f.ShortDatePattern, Ci);
                case "long time": return d.ToString(f.LongTimePattern, Ci);
                case "medium time": return d.ToString("hh:mm tt", Ci);
                case "short time": return d.ToString("HH:mm", Ci);
                default:
                    if (d.TimeOfDay == TimeSpan.Zero) return d.ToString(f.ShortDatePattern, Ci);
                    if (d.Date == new DateTime(1899, 12, 30) || d.Date == DateTime.MinValue.Date) return d.ToString(f.LongTimePattern, Ci);
                    return d.ToString(f.ShortDatePattern + " " + f.LongTimePattern, Ci);
            }
        }

        private static string NamedNumber(object value, double n, string named)
        {
            switch (named)
            {
                case "currency": return Num(value, "C");
                case "fixed": return Num(value, "0.00");
                case "standard": return Num(value, "#,##0.00");
                case "percent": return (value is decimal ? ((decimal)value * 100m).ToString("0.00", Ci) : (n * 100).ToString("0.00", Ci)) + "%";
                case "scientific": return n.ToString("0.00E+00", Ci);
                case "yes/no": return n != 0 ? "Yes" : "No";
                case "true/false": return n != 0 ? "True" : "False";
                case "on/off": return n != 0 ? "On" : "Off";
                default: return value is decimal ? ((decimal)value).ToString(Ci) : n.ToString(Ci);
            }
        }

        private static string Num(object value, string fmt)
        {
            return value is decimal ? ((decimal)value).ToString(fmt, Ci) : ((double)value).ToString(fmt, Ci);
        }

        // ---------------------------------------------------------------- classifying a custom style

        private enum StyleKind { Number, Date, Text }

        private static StyleKind Classify(string style, bool isDate)
        {
            bool date = false, text = false, number = false;
            for (int i = 0; i < style.Length; i++)
            {
                char c = style[i];
                if (c == '"') { int j = style.IndexOf('"', i + 1); i = j < 0 ? style.Length : j; continue; }
                if (c == '\\') { i++; continue; }
                char l = char.ToLowerInvariant(c);
                if (c == '0' || c == '#') number = true;
                else if (c == '@' || c == '&' || c == '!') text = true;
                else if ("dmyhnswqct".IndexOf(l) >= 0) date = true;
                else if (style.Length >= i + 5 && string.Compare(style, i, "am/pm", 0, 5, StringComparison.OrdinalIgnoreCase) == 0) { date = true; i += 4; }
            }
            if (isDate && date) return StyleKind.Date;
            if (number) return StyleKind.Number;
            if (text) return StyleKind.Text;
            if (date) return StyleKind.Date;
            return StyleKind.Number;
        }

        // ---------------------------------------------------------------- numbers

        private static string CustomNumber(object value, string style)
        {
            // VB6's numeric picture (sections, 0 # . , % E+ literals) reads as .NET's custom numeric format.
            string fmt = style;
            if (value is decimal) return ((decimal)value).ToString(fmt, Ci);
            return ((double)value).ToString(fmt, Ci);
        }

        // ---------------------------------------------------------------- dates

        private static string CustomDate(DateTime d, string style, FirstDayOfWeek dow, FirstWeekOfYear woy)
        {
            DateTimeFormatInfo f = Ci.DateTimeFormat;
            bool twelveHour = style.IndexOf("am/pm", StringComparison.OrdinalIgnoreCase) >= 0
                || style.IndexOf("a/p", StringComparison.OrdinalIgnoreCase) >= 0
                || style.IndexOf("ampm", StringComparison.OrdinalIgnoreCase) >= 0;
            StringBuilder sb = new StringBuilder();
            char last = '\0'; // last date/time token letter, for m after h meaning minutes
            int i = 0;
            while (i < style.Length)
            {
                char c = style[i];
                char l = char.ToLowerInvariant(c);
                if (c == '"')
                {
                    int j = style.IndexOf('"', i + 1);
                    if (j < 0) j = style.Length;
                    sb.Append(style, i + 1, j - i - 1);
                    i = j + 1;
                    continue;
                }
                if (c == '\\') { if (i + 1 < style.Length) sb.Append(style[i + 1]); i += 2; continue; }
                if (Match(style, i, "am/pm")) { sb.Append(d.Hour < 12 ? (char.IsUpper(c) ? "AM" : "am") : (char.IsUpper(c) ? "PM" : "pm")); i += 5; continue; }
                if (Match(style, i, "a/p")) { sb.Append(d.Hour < 12 ? (char.IsUpper(c) ? "A" : "a") : (char.IsUpper(c) ? "P" : "p")); i += 3; continue; }
                if (Match(style, i, "ampm")) { sb.Append(d.Hour < 12 ? f.AMDesignator : f.PMDesignator); i += 4; continue; }
                int run = 1;
                while (i + run < style.Length && char.ToLowerInvariant(style[i + run]) == l) run++;
                switch (l)
                {
                    case 'c':
                        sb.Append(NamedDate(d, "general date")); last = 'c'; i += 1; continue;
                    case 'd':
                        if (run >= 6) { sb.Append(d.ToString(f.LongDatePattern, Ci)); run = 6; }
                        else if (run == 5) sb.Append(d.ToString(f.ShortDatePattern, Ci));
                        else if (run == 4) sb.Append(f.GetDayName(d.DayOfWeek));
                        else if (run == 3) sb.Append(f.GetAbbreviatedDayName(d.DayOfWeek));
                        else if (run == 2) sb.Append(d.Day.ToString("00", Ci));
                        else sb.Append(d.Day.ToString(Ci));
                        last = 'd'; i += run; continue;
                    case 'w':
                        if (run >= 2) { sb.Append(DateAndTime.DatePart(DateInterval.WeekOfYear, d, dow, woy).ToString(Ci)); run = 2; }
                        else sb.Append(DateAndTime.Weekday(d, dow).ToString(Ci));
                        last = 'w'; i += run; continue;
                    case 'm':
                        if (run <= 2 && (last == 'h' || NextTokenIsSeconds(style, i + run)))
                        {
                            sb.Append(run == 2 ? d.Minute.ToString("00", Ci) : d.Minute.ToString(Ci));
                            last = 'n';
                        }
                        else
                        {
                            if (run >= 4) { sb.Append(f.GetMonthName(d.Month)); run = 4; }
                            else if (run == 3) sb.Append(f.GetAbbreviatedMonthName(d.Month));
                            else if (run == 2) sb.Append(d.Month.ToString("00", Ci));
                            else sb.Append(d.Month.ToString(Ci));
                            last = 'm';
                        }
                        i += run; continue;
                    case 'q':
                        sb.Append(((d.Month - 1) / 3 + 1).ToString(Ci)); last = 'q'; i += 1; continue;
                    case 'y':
                        if (run >= 4) { sb.Append(d.Year.ToString("0000", Ci)); run = 4; }
                        else if (run == 3) { sb.Append(d.Year.ToString("0000", Ci)); }
                        else if (run == 2) sb.Append((d.Year % 100).ToString("00", Ci));
                        else sb.Append(d.DayOfYear.ToString(Ci));
                        last = 'y'; i += run; continue;
                    case 'h':
                        {
                            int h = d.Hour;
                            if (twelveHour) { h %= 12; if (h == 0) h = 12; }
                            if (run >= 2) { sb.Append(h.ToString("00", Ci)); run = 2; } else sb.Append(h.ToString(Ci));
                            last = 'h'; i += run; continue;
                        }
                    case 'n':
                        if (run >= 2) { sb.Append(d.Minute.ToString("00", Ci)); run = 2; } else sb.Append(d.Minute.ToString(Ci));
                        last = 'n'; i += run; continue;
                    case 's':
                        if (run >= 2) { sb.Append(d.Second.ToString("00", Ci)); run = 2; } else sb.Append(d.Second.ToString(Ci));
                        last = 's'; i += run; continue;
                    case 't':
                        if (run >= 5) { sb.Append(d.ToString(f.LongTimePattern, Ci)); i += 5; last = 't'; continue; }
                        sb.Append(c); i += 1; continue;
                    case '/':
                        sb.Append(f.DateSeparator); i += 1; continue;
                    case ':':
                        sb.Append(f.TimeSeparator); i += 1; continue;
                    default:
                        sb.Append(c); i += 1; continue;
                }
            }
            return sb.ToString();
        }

        private static bool Match(string s, int i, string token)
        {
            return s.Length >= i + token.Length && string.Compare(s, i, token, 0, token.Length, StringComparison.OrdinalIgnoreCase) == 0;
        }

        // "mm:ss": a month/minute token directly followed (past separators) by seconds means minutes.
        private static bool NextTokenIsSeconds(string s, int i)
        {
            while (i < s.Length && !char.IsLetter(s[i])) i++;
            return i < s.Length && char.ToLowerInvariant(s[i]) == 's';
        }

        // ---------------------------------------------------------------- text

        private static string CustomString(string value, string style)
        {
            bool upper = false, lower = false, leftToRight = false;
            StringBuilder pic = new StringBuilder();
            for (int i = 0; i < style.Length; i++)
            {
                char c = style[i];
                if (c == '>') upper = true;
                else if (c == '<') lower = true;
                else if (c == '!') leftToRight = true;
                else pic.Append(c);
            }
            if (upper) value = value.ToUpper(Ci);
            else if (lower) value = value.ToLower(Ci);
            string p = pic.ToString();
            int slots = 0;
            foreach (char c in p) if (c == '@' || c == '&') slots++;
            if (slots == 0) return p.Length == 0 ? value : p;
            StringBuilder sb = new StringBuilder();
            if (leftToRight)
            {
                int k = 0;
                foreach (char c in p)
                {
                    if (c == '@') sb.Append(k < value.Length ? value[k++] : ' ');
                    else if (c == '&') { if (k < value.Length) sb.Append(value[k++]); }
                    else sb.Append(c);
                }
                if (k < value.Length) sb.Append(value.Substring(k));
                return sb.ToString();
            }
            int v = value.Length - 1;
            for (int j = p.Length - 1; j >= 0; j--)
            {
                char c = p[j];
                if (c == '@') sb.Insert(0, v >= 0 ? value[v--] : ' ');
                else if (c == '&') { if (v >= 0) sb.Insert(0, value[v--]); }
                else sb.Insert(0, c);
            }
            if (v >= 0) sb.Insert(0, value.Substring(0, v + 1));
            return sb.ToString();
        }
    }
}
