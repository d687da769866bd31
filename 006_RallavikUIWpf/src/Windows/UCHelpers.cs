/*
 * A list-item model and three one-way WPF value converters that turn database-bound values into
 * display text. Each converter returns an empty string for DBNull before reading the value, and
 * every ConvertBack returns null, so bindings that use them only flow from source to target.
 */
using System;
using System.Globalization;
using System.Windows.Data;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Row model for a checked list: a short identifier, its display text and a checked flag; the
    /// constructor always starts an item as enabled.
    /// </summary>
    internal class CheckedListBoxItem
    {
        public CheckedListBoxItem(short id, string value, bool isChecked)
        {
            this.Id = id;
            this.Value = value;
            this.Checked = isChecked;
            this.Enabled = true;
        }

        public string Value { get; set; }

        public short Id { get; set; }

        public bool Checked { get; set; }

        public bool Enabled { get; set; }
    }

    public class NotListedCodeToStringConverter : System.Windows.Data.IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            if (value == System.DBNull.Value)
            {
                return string.Empty;
            }

            // The value's text is parsed as a short, so a non-numeric value makes short.Parse
            // throw; the number is cast to the enum and the controller supplies its display text.
            return OPUS.BusinessLogic.Controllers.PediatricController.GetNotListedString((OPUS.BusinessLogic.Enums.NotListedCode)short.Parse(value.ToString()));
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            return null;
        }
    }

    public class BoolToStringConverter : System.Windows.Data.IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            if (value == System.DBNull.Value)
            {
                return string.Empty;
            }

            // Any non-DBNull value is unboxed as bool, so a value of another type throws
            // InvalidCastException.
            if ((bool)value)
            {
                return "Ja";
            }
            else
            {
                return "Nej";
            }
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            return null;
        }
    }

    public class StringToDateConverter : System.Windows.Data.IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            if (value == System.DBNull.Value)
            {
                return string.Empty;
            }

            DateTime dt;
            // Eight digits in year-month-day order are tried first; other text falls back to a
            // general parse with the current culture's formats, and text that matches neither
            // yields null.
            if (DateTime.TryParseExact(value.ToString(), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat, System.Globalization.DateTimeStyles.None, out dt))
            {
                return dt.ToShortDateString();
            }
            else if (DateTime.TryParse(value.ToString(), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat, System.Globalization.DateTimeStyles.None, out dt))
            {
                // A date parsed this way in the year 1900 is shown as nothing rather than as a
                // date.
                if (dt.Year == 1900)
                {
                    return null;
                }
                else
                {
                    return dt.ToShortDateString();
                }
            }

            return null;
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            return null;
        }
    }
}
