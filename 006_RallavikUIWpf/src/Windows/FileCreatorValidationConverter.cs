/*
 * Two one-way WPF binding converters: one tells whether a progress number lies strictly between 0
 * and 100, the other maps a file validation result to true, false or null. ConvertBack is not
 * supported by either.
 */
using System;
using System.Windows.Data;
using OPUS.BusinessLogic.Enums;

namespace Rallavik.UI.Wpf.Windows 
{
    public class ProgressRangeToValueConverter : IValueConverter
    {

        public object Convert(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            // The value is parsed from its string form, so 50 gives true while both 0 and 100 give
            // false.
            return int.Parse(value.ToString()) > 0 && int.Parse(value.ToString()) < 100;
        }

        public object ConvertBack(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }

    public class ErrorToValueConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            // WARNING gives true, SUCCES gives null and every other result gives false.
            if ((FileValidationResult)value == FileValidationResult.WARNING)
            {
                return true;
            }

            if ((FileValidationResult)value != FileValidationResult.SUCCES)
            {
                return false;
            }
            else
            {
                return null;
            }

        }

        public object ConvertBack(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
