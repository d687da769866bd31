// Stand-in for DevExpress.Utils, DevExpress.LookAndFeel and DevExpress.Data (DevExpress WinForms): shared enums,
// format settings and appearance objects.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { True = 0, False, Default }
    public enum FormatType { None = 0, Numeric, DateTime, Custom }
    public enum HorzAlignment { Default = 0, Near, Center, Far }

    /// <summary>How a value is turned into text.</summary>
    public class FormatInfo
    {
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";

        /// <summary>The value as text in this format.</summary>
        public string GetDisplayText(object value)
        {
            if (value == null || value is DBNull) return "";
            if (FormatType == FormatType.None || string.IsNullOrEmpty(FormatString)) return Convert.ToString(value);
            var f = value as IFormattable;
            if (f == null) return value.ToString();
            try { return FormatString.Contains("{") ? string.Format(FormatString, value) : f.ToString(FormatString, null); }
            catch (FormatException) { return value.ToString(); }
        }
    }

    public class AppearanceObject
    {
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        public Font Font { get; set; }
        public HorzAlignment TextHAlignment { get; set; }
        /// <summary>
        /// A single flag in this stub, whereas in DevExpress Options is an AppearanceOptions object
        /// whose UseBackColor, UseForeColor, UseFont and similar switches decide which of the
        /// properties above take effect.
        /// </summary>
        public bool Options { get; set; }
    }

    public class SerializableAppearanceObject : AppearanceObject { }

    public class KeyShortcut
    {
        public KeyShortcut(Keys key) { Key = key; }
        public Keys Key { get; private set; }
    }

    /// <summary>Which parts of a layout are saved and restored.</summary>
    public class OptionsLayoutBase
    {
        public static OptionsLayoutBase FullLayout { get; } = new OptionsLayoutBase();
    }

    public class ToolTipTitleItem { public string Text { get; set; } }
}

namespace DevExpress.LookAndFeel
{
    public class UserLookAndFeel
    {
        public string SkinName { get; set; }
        public bool UseDefaultLookAndFeel { get; set; } = true;
        public bool UseWindowsXPTheme { get; set; }
    }
}

namespace DevExpress.Data
{
    public enum UnboundColumnType { Bound = 0, Integer, Decimal, DateTime, String, Boolean, Object }
}

namespace DevExpress.Data.PivotGrid
{
    public enum PivotSummaryDisplayType { Default = 0, AbsoluteVariation, PercentVariation, PercentOfColumn, PercentOfRow, PercentOfColumnGrandTotal, PercentOfRowGrandTotal, PercentOfGrandTotal, RankInColumnSmallestToLargest, RankInColumnLargestToSmallest, RankInRowSmallestToLargest, RankInRowLargestToSmallest, Index }
    public enum PivotSummaryType { Count = 0, Sum, Min, Max, Average, StdDev, StdDevp, Var, Varp, Custom }
}
