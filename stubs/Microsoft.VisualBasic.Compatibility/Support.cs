// Stands in for Microsoft.VisualBasic.Compatibility.VB6.Support (the VB6 upgrade helpers): list item data,
// twips/pixels, fonts, resources, App.Path. A standard module, so VB reaches its members as VB6.Xxx too.
using System;
using System.Drawing;
using System.Globalization;
using System.Reflection;
using System.Resources;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    public enum LoadResConstants { ResBitmap = 0, ResIcon = 1, ResCursor = 2 }

    [StandardModule]
    public sealed partial class Support
    {
        private Support() { }

        // ---------------------------------------------------------------- list items (VB6 ItemData)

        public static int GetItemData(ListBox LB, int Index) { return ItemDataOf(LB.Items[Index]); }
        public static int GetItemData(ComboBox CB, int Index) { return ItemDataOf(CB.Items[Index]); }

        public static void SetItemData(ListBox LB, int Index, int ItemData) { LB.Items[Index] = WithData(LB.Items[Index], ItemData); }
        public static void SetItemData(ComboBox CB, int Index, int ItemData) { CB.Items[Index] = WithData(CB.Items[Index], ItemData); }

        public static string GetItemString(ListBox LB, int Index) { return StringOf(LB.Items[Index]); }
        public static string GetItemString(ComboBox CB, int Index) { return StringOf(CB.Items[Index]); }

        private static int ItemDataOf(object item)
        {
            ListBoxItem lbi = item as ListBoxItem;
            if (lbi != null) return lbi.ItemData;
            if (item == null) return 0;
            // Items of the program's own (ItemText/ItemData) kind carry their data in an ItemData member.
            MemberInfo[] m = item.GetType().GetMember("ItemData", MemberTypes.Field | MemberTypes.Property, BindingFlags.Public | BindingFlags.Instance);
            if (m.Length > 0)
            {
                object v = m[0] is FieldInfo ? ((FieldInfo)m[0]).GetValue(item) : ((PropertyInfo)m[0]).GetValue(item, null);
                if (v is IConvertible) try { return Convert.ToInt32(v, CultureInfo.CurrentCulture); } catch (FormatException) { }
            }
            return 0;
        }

        private static object WithData(object item, int data)
        {
            ListBoxItem lbi = item as ListBoxItem;
            if (lbi != null) { lbi.ItemData = data; return lbi; }
            return new ListBoxItem(StringOf(item), data);
        }

        private static string StringOf(object item)
        {
            ListBoxItem lbi = item as ListBoxItem;
            if (lbi != null) return lbi.ItemString;
            return item == null ? "" : item.ToString();
        }

        // ---------------------------------------------------------------- twips and pixels

        private static float _dpiX, _dpiY;

        private static void Dpi()
        {
            if (_dpiX > 0) return;
            try
            {
                using (Graphics g = Graphics.FromHwnd(IntPtr.Zero)) { _dpiX = g.DpiX; _dpiY = g.DpiY; }
            }
            catch (Exception) { _dpiX = _dpiY = 96f; }
            if (_dpiX <= 0) _dpiX = 96f;
            if (_dpiY <= 0) _dpiY = 96f;
        }

        public static float TwipsPerPixelX() { Dpi(); return 1440f / _dpiX; }
        public static float TwipsPerPixelY() { Dpi(); return 1440f / _dpiY; }
        public static double TwipsToPixelsX(double X) { return X / TwipsPerPixelX(); }
        public static double TwipsToPixelsY(double Y) { return Y / TwipsPerPixelY(); }
        public static double PixelsToTwipsX(double X) { return X * TwipsPerPixelX(); }
        public static double PixelsToTwipsY(double Y) { return Y * TwipsPerPixelY(); }

        // ---------------------------------------------------------------- fonts

        public static Font FontChangeBold(Font CurrentFont, bool Bold) { return Style(CurrentFont, FontStyle.Bold, Bold); }
        public static Font FontChangeUnderline(Font CurrentFont, bool Underline) { return Style(CurrentFont, FontStyle.Underline, Underline); }

        private static Font Style(Font f, FontStyle flag, bool on)
        {
            FontStyle s = on ? f.Style | flag : f.Style & ~flag;
            return s == f.Style ? f : new Font(f, s);
        }

        // ---------------------------------------------------------------- forms, paths and resources

        /// <summary>VB6 Default = True: the button becomes its form's accept button.</summary>
        public static void SetDefault(Button btn, bool Default)
        {
            Form f = btn.FindForm();
            if (f == null) return;
            if (Default) f.AcceptButton = btn;
            else if (f.AcceptButton == btn) f.AcceptButton = null;
        }

        /// <summary>VB6 App.Path: the folder of the program, without a trailing separator.</summary>
        public static string GetPath()
        {
            return Application.StartupPath.TrimEnd('\\', '/');
        }


        /// <summary>VB6 LoadResString: the string "str" + ID from the calling assembly's resources (the names the
        /// upgrade gave the VB6 string table).</summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string LoadResString(int ID)
        {
            return (string)FindResource(Assembly.GetCallingAssembly(), "str" + ID.ToString(CultureInfo.InvariantCulture));
        }


        private static object FindResource(Assembly asm, string name)
        {
            foreach (string res in asm.GetManifestResourceNames())
            {
                if (!res.EndsWith(".resources", StringComparison.Ordinal)) continue;
                ResourceManager rm = new ResourceManager(res.Substring(0, res.Length - ".resources".Length), asm);
                object v;
                try { v = rm.GetObject(name); }
                catch (MissingManifestResourceException) { continue; }
                if (v != null) return v;
            }
            throw new ArgumentException("Resource with identifier '" + name + "' not found.");
        }
    }

    /// <summary>A list box or combo box item with VB6's ItemData beside its text.</summary>
    public class ListBoxItem
    {
        public string ItemString;
        public int ItemData;

        public ListBoxItem() { ItemString = ""; }
        public ListBoxItem(string ItemString, int ItemData) { this.ItemString = ItemString; this.ItemData = ItemData; }
        public override string ToString() { return ItemString; }
    }

    /// <summary>VB6 String * n: a string that always holds MaxChars characters, padded with spaces and cut to size.</summary>
    public class FixedLengthString
    {
        private readonly int _max;
        private string _value;

        public FixedLengthString(int MaxChars) { _max = MaxChars; _value = new string('\0', MaxChars); }
        public FixedLengthString(int MaxChars, string InitialValue) : this(MaxChars) { Value = InitialValue; }

        public string Value
        {
            get { return _value; }
            set
            {
                string v = value ?? "";
                _value = v.Length >= _max ? v.Substring(0, _max) : v + new string(' ', _max - v.Length);
            }
        }

        public override string ToString() { return _value; }
    }

    /// <summary>Declared by an upgraded form for VB6 data binding; the form calls no member of it.</summary>
    public class MBindingCollection : System.ComponentModel.Component
    {
    }
}
