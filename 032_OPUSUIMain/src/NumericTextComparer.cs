using System;
using System.Collections;
using System.Text;
using OPUS.General;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Natural order for codes: first the leading letters, then the first number, then the
    /// remaining letters. For example, "a2" sorts before "a10", and "12b" after "12a".
    /// </summary>
    public class NumericTextComparer : IComparer
    {
        /// <summary>
        /// Create a new instance that can not be created from outside the assembly
        /// </summary>
        internal NumericTextComparer()
        {
        }

        /// <summary>
        /// Both arguments must be of the same kind. When x is a grid cell, y is cast to a cell as
        /// well.
        /// </summary>
        int IComparer.Compare(object x, object y)
        {
            string strX = "";
            string strY = "";
            if (x.GetType() == typeof(Infragistics.Win.UltraWinGrid.UltraGridCell))
            {
                Infragistics.Win.UltraWinGrid.UltraGridCell cellX = (Infragistics.Win.UltraWinGrid.UltraGridCell)x;
                Infragistics.Win.UltraWinGrid.UltraGridCell cellY = (Infragistics.Win.UltraWinGrid.UltraGridCell)y;
                strX = cellX.Value.ToString().Trim();
                strY = cellY.Value.ToString().Trim();
            }
            else
            {
                strX = x.ToString();
                strY = y.ToString();
            }

            //Initial character (text), numerical and lastly text order
            if (System.Text.RegularExpressions.Regex.IsMatch(strX, "^([a-z]{0,8}[0-9]{1,8})$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) || System.Text.RegularExpressions.Regex.IsMatch(strX, "^[0-9]{1,8}([a-z,-]{0,8})", System.Text.RegularExpressions.RegexOptions.IgnoreCase))
            {
                if (System.Text.RegularExpressions.Regex.IsMatch(strY, "^([a-z]{0,8}[0-9]{1,8})$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) || System.Text.RegularExpressions.Regex.IsMatch(strY, "^[0-9]{1,8}([a-z,-]{0,8})", System.Text.RegularExpressions.RegexOptions.IgnoreCase))
                {
                    int numResult = compareInitialCharacterValue(strX, strY);
                    if (numResult == 0)
                    {
                        numResult = compareNumericValue(strX, strY);
                        if (numResult == 0)
                        {
                            return compareCharacterValue(strX, strY);
                        }
                        else
                        {
                            return numResult;
                        }
                    }
                    else
                    {
                        return numResult;
                    }
                }
            }
            // Strings that fail the patterns are compared as plain text, ignoring case. This means
            // "10" and "9x" can still mix the two orderings.
            return String.Compare(strX, strY, true);
        }

        /// <summary>
        /// Compares the leading non-numeric characters of the two strings, ignoring case.
        /// Uses another function IsNumber found in Functions General class
        /// </summary>
        /// <param name="value1">The first string</param>
        /// <param name="value2">The second string</param>
        /// <returns>The result of the comparison.</returns>
        private int compareInitialCharacterValue(string value1, string value2)
        {
            StringBuilder s1 = new StringBuilder();
            StringBuilder s2 = new StringBuilder();
            for (int i = 0; i < value1.Length; i++)
            {
                if (Functions.IsNumber(value1.Substring(i, 1)))
                {
                    break;
                }
                else
                {
                    s1.Append(value1[i]);
                }
            }
            for (int i = 0; i < value2.Length; i++)
            {
                if (Functions.IsNumber(value2.Substring(i, 1)))
                {
                    break;
                }
                else
                {
                    s2.Append(value2[i]);
                }
            }
            return String.Compare(s1.ToString(), s2.ToString(), true);
        }

        /// <summary>
        /// Compares the first run of digits in the two strings as numbers.
        /// Uses another function IsNumber found in Functions General class
        /// </summary>
        /// <param name="value1">The first string</param>
        /// <param name="value2">The second string</param>
        /// <returns>The result of the comparison.</returns>
        private int compareNumericValue(string value1, string value2)
        {
            StringBuilder s1 = new StringBuilder();
            StringBuilder s2 = new StringBuilder();
            //Grab the numeric values from the strings
            long val1 = 0;
            long val2 = 0;
            // An empty string counts as number 0.
            if (value1 == "")
            {
                s1.Append("0");
            }
            if (value2 == "")
            {
                s2.Append("0");
            }
            for (int i = 0; i < value1.Length; i++)
            {
                if (Functions.IsNumber(value1.Substring(i, 1)))
                {
                    s1.Append(value1.Substring(i, 1));
                }
                else
                { //We are done with the numeric
                    if (s1.Length > 0)
                    {
                        break;
                    }
                }
            }
            for (int i = 0; i < value2.Length; i++)
            {
                if (Functions.IsNumber(value2.Substring(i, 1)))
                {
                    s2.Append(value2[i]);
                }
                else
                { //We are done with the numeric
                    if (s2.Length > 0)
                    {
                        break;
                    }
                }
            }
            //Convert to a number
            if (s1.Length > 0)
            {
                // Up to 8 digits fit easily in a long. The unanchored pattern can still let
                // through a longer run of digits, which throws an overflow error.
                val1 = Convert.ToInt64(s1.ToString());
            }
            if (s2.Length > 0)
            {
                val2 = Convert.ToInt64(s2.ToString());
            }
            if (val1 == val2)
            {
                return 0;
            }
            else
            {
                if (val1 > val2)
                {
                    return 1;
                }
                else
                {
                    return -1;
                }
            }
        }

        /// <summary>
        /// Compares the non-numeric characters of the two strings, ignoring case.
        /// Uses another function IsNumber found in Functions General class
        /// </summary>
        /// <param name="value1">The first string</param>
        /// <param name="value2">The second string</param>
        /// <returns>The result of the comparison.</returns>
        private int compareCharacterValue(string value1, string value2)
        {
            StringBuilder s1 = new StringBuilder();
            StringBuilder s2 = new StringBuilder();
            for (int i = 0; i < value1.Length; i++)
            {
                // Every digit is dropped, not just the first run. For example, "a1b2" compares as
                // "ab".
                if (!Functions.IsNumber(value1.Substring(i, 1)))
                {
                    s1.Append(value1[i]);
                }
            }
            for (int i = 0; i < value2.Length; i++)
            {
                if (!Functions.IsNumber(value2.Substring(i, 1)))
                {
                    s2.Append(value2[i]);
                }
            }
            return String.Compare(s1.ToString(), s2.ToString(), true);
        }
    }
}
