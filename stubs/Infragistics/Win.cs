// Stand-in for Infragistics.Win (Infragistics NetAdvantage WinForms): appearances, value lists, UI elements and
// the shared enums. Style-only settings are plain properties; the controls read them when they paint through WinForms.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    /// <summary>
    /// Declares the shared enums and plain setting holders that the grid and editor code uses. An
    /// appearance keeps colours, alignment and a FontData, and ApplyTo turns these into a cached
    /// Font and colours on a WinForms control or DataGridViewCellStyle. Value lists map data values
    /// to display texts and back. UIElement trees answer hit tests by walking down through their
    /// children, and context lookups by walking up through their parents. Most members are
    /// auto-properties that store what they are given and do nothing more.
    /// </summary>
    public enum DefaultableBoolean { Default = 0, True = 1, False = 2 }
    public enum HAlign { Default = 0, Left, Center, Right }
    public enum VAlign { Default = 0, Top, Middle, Bottom }
    public enum UIElementBorderStyle { Default = 0, None, Solid, Dotted, Dashed, Inset, Raised, InsetSoft, RaisedSoft, Rounded1, Rounded4, TwoColor, Etched, WindowsVista }
    public enum UIElementButtonStyle { Default = 0, Button, Button3D, Flat, PopupSoft, Popup, Borderless, Office2003ToolbarButton, WindowsXPCommandButton, OfficeXPToolbarButton, Office2007ScrollbarButton, ScenicRibbonButton, Office2007RibbonButton, Button3DOldStyle, VisualStudio2005Button, Office2003Button, Office2010Button, Office2013Button }
    public enum GradientStyle { Default = 0, None, Vertical, Horizontal, BackwardDiagonal, ForwardDiagonal, Elliptical, Rectangular, Circular, VerticalBump, HorizontalBump, GlassTop20, GlassTop37, GlassTop50, GlassTop20Bright, GlassTop37Bright, GlassTop50Bright, GlassBottom20, GlassBottom37, GlassBottom50, VerticalWithGlassTop50, HorizontalWithGlassLeft50, VerticalWithGlassBottom50, HorizontalWithGlassRight50 }
    public enum GradientAlignment { Default = 0, Element, Client, Form, Container }
    public enum TextTrimming { Default = 0, None, Character, Word, EllipsisCharacter, EllipsisWord, EllipsisPath }
    public enum HeaderStyle { Default = 0, Standard, WindowsXPCommand, XPThemed, Office2007, Office2010, WindowsVista }
    public enum Alpha { Default = 0, UseAlphaLevel, Opaque, Transparent }
    public enum AlphaBlendMode { Default = 0, Disabled, Standard, Optimized, AlphaPerPixel, Opaque }
    public enum EmbeddableElementDisplayStyle { Default = 0, Standard, Office2000, OfficeXP, Office2003, VisualStudio2005, Office2007, WindowsVista, ScenicRibbon, Office2010, Office2013 }
    public enum ImageBackgroundStyle { Default = 0, Stretched, Tiled, Centered }
    public enum ScrollbarVisibility { Default = 0, Automatic, Visible, Hidden }
    public enum Orientation { Horizontal = 0, Vertical }
    public enum UIElementDrawStyle { Default = 0 }
    public enum ImageBackgroundOrigin { Default = 0 }
    public enum DisplayStyle { Default = 0 }
    public enum ButtonStyle { Default = 0, Normal, ToggleButton }

    /// <summary>Font settings of an appearance (only read when a control paints).</summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class FontData
    {
        public DefaultableBoolean Bold { get; set; }
        public DefaultableBoolean Italic { get; set; }
        public DefaultableBoolean Underline { get; set; }
        public DefaultableBoolean Strikeout { get; set; }
        public string Name { get; set; }
        public float SizeInPoints { get; set; }
        public void Reset() { Bold = Italic = Underline = Strikeout = DefaultableBoolean.Default; Name = null; SizeInPoints = 0; }
        public string BoldAsString { get { return Bold.ToString(); } set { Bold = Parse(value); } }
        public string ItalicAsString { get { return Italic.ToString(); } set { Italic = Parse(value); } }
        public string UnderlineAsString { get { return Underline.ToString(); } set { Underline = Parse(value); } }
        public string StrikeoutAsString { get { return Strikeout.ToString(); } set { Strikeout = Parse(value); } }
        private static DefaultableBoolean Parse(string s) { return (DefaultableBoolean)Enum.Parse(typeof(DefaultableBoolean), s, true); }

        /// <summary>The font these settings give on top of <paramref name="baseFont"/>.</summary>
        public Font ToFont(Font baseFont)
        {
            if (baseFont == null) return null;
            if (Bold == DefaultableBoolean.Default && Italic == DefaultableBoolean.Default && Underline == DefaultableBoolean.Default
                && Strikeout == DefaultableBoolean.Default && string.IsNullOrEmpty(Name) && SizeInPoints <= 0)
                return baseFont;
            FontStyle st = baseFont.Style;
            st = Apply(st, FontStyle.Bold, Bold); st = Apply(st, FontStyle.Italic, Italic);
            st = Apply(st, FontStyle.Underline, Underline); st = Apply(st, FontStyle.Strikeout, Strikeout);
            string family = string.IsNullOrEmpty(Name) ? baseFont.FontFamily.Name : Name;
            float size = SizeInPoints > 0 ? SizeInPoints : baseFont.SizeInPoints;
            string key = family + "|" + size + "|" + (int)st;
            lock (Cache)
            {
                Font f;
                if (!Cache.TryGetValue(key, out f)) { f = new Font(family, size, st); Cache[key] = f; }
                return f;
            }
        }

        private static readonly Dictionary<string, Font> Cache = new Dictionary<string, Font>();

        private static FontStyle Apply(FontStyle st, FontStyle flag, DefaultableBoolean b)
        {
            if (b == DefaultableBoolean.True) return st | flag;
            if (b == DefaultableBoolean.False) return st & ~flag;
            return st;
        }
    }

    public interface IAppearance { }

    /// <summary>Colours, font and alignment of an element. Plain settings, read by the control when it paints.</summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class Appearance : IAppearance, ICloneable
    {
        private FontData fontData = new FontData();
        public Appearance() { }
        public Appearance(string key) { Key = key; }
        public string Key { get; set; }
        public object Tag { get; set; }
        public Color BackColor { get; set; }
        public Color BackColor2 { get; set; }
        public Color BackColorDisabled { get; set; }
        public Color BackColorDisabled2 { get; set; }
        public Color ForeColor { get; set; }
        public Color ForeColorDisabled { get; set; }
        public Color BorderColor { get; set; }
        public Color BorderColor2 { get; set; }
        public Color BorderColor3DBase { get; set; }
        public Alpha BackColorAlpha { get; set; }
        public Alpha ImageAlpha { get; set; }
        public Alpha ImageBackgroundAlpha { get; set; }
        public Alpha BorderAlpha { get; set; }
        public Alpha ForegroundAlpha { get; set; }
        public int AlphaLevel { get; set; }
        public GradientStyle BackGradientStyle { get; set; }
        public GradientAlignment BackGradientAlignment { get; set; }
        public HAlign TextHAlign { get; set; }
        public VAlign TextVAlign { get; set; }
        public HAlign ImageHAlign { get; set; }
        public VAlign ImageVAlign { get; set; }
        public TextTrimming TextTrimming { get; set; }
        public object Image { get; set; }
        public Image ImageBackground { get; set; }
        public ImageBackgroundStyle ImageBackgroundStyle { get; set; }
        public Cursor Cursor { get; set; }
        public Color ThemedElementAlpha { get; set; }
        public FontData FontData { get { return fontData; } }
        public DefaultableBoolean FontBold { get { return fontData.Bold; } set { fontData.Bold = value; } }
        public void ResetFontData() { fontData.Reset(); }
        public void Dispose() { }

        public string TextHAlignAsString { get { return TextHAlign.ToString(); } set { TextHAlign = (HAlign)Enum.Parse(typeof(HAlign), value, true); } }
        public string TextVAlignAsString { get { return TextVAlign.ToString(); } set { TextVAlign = (VAlign)Enum.Parse(typeof(VAlign), value, true); } }

        /// <summary>
        /// Clears only the listed colours, gradient style, text alignment, image and font here.
        /// BorderColor2, the alpha settings, image alignment, cursor and the other properties keep
        /// their values, whereas Infragistics' Appearance.Reset returns every property to its
        /// default.
        /// </summary>
        public void Reset()
        {
            BackColor = BackColor2 = BackColorDisabled = ForeColor = ForeColorDisabled = BorderColor = Color.Empty;
            BackGradientStyle = GradientStyle.Default; TextHAlign = HAlign.Default; TextVAlign = VAlign.Default;
            Image = null; fontData.Reset();
        }

        public void ResetBackColor() { BackColor = Color.Empty; }
        public void ResetForeColor() { ForeColor = Color.Empty; }

        public object Clone()
        {
            var a = (Appearance)MemberwiseClone();
            a.fontData = new FontData { Bold = fontData.Bold, Italic = fontData.Italic, Underline = fontData.Underline, Strikeout = fontData.Strikeout, Name = fontData.Name, SizeInPoints = fontData.SizeInPoints };
            return a;
        }

        /// <summary>Copies every set value of <paramref name="source"/> onto this appearance.</summary>
        public void MergeFrom(Appearance source)
        {
            if (source == null) return;
            if (!source.BackColor.IsEmpty) BackColor = source.BackColor;
            if (!source.BackColor2.IsEmpty) BackColor2 = source.BackColor2;
            if (!source.ForeColor.IsEmpty) ForeColor = source.ForeColor;
            if (!source.BorderColor.IsEmpty) BorderColor = source.BorderColor;
            if (source.TextHAlign != HAlign.Default) TextHAlign = source.TextHAlign;
            if (source.TextVAlign != VAlign.Default) TextVAlign = source.TextVAlign;
            if (source.Image != null) Image = source.Image;
            if (source.FontData.Bold != DefaultableBoolean.Default) FontData.Bold = source.FontData.Bold;
            if (source.FontData.Italic != DefaultableBoolean.Default) FontData.Italic = source.FontData.Italic;
            if (source.FontData.Underline != DefaultableBoolean.Default) FontData.Underline = source.FontData.Underline;
            if (source.FontData.Strikeout != DefaultableBoolean.Default) FontData.Strikeout = source.FontData.Strikeout;
            if (!string.IsNullOrEmpty(source.FontData.Name)) FontData.Name = source.FontData.Name;
            if (source.FontData.SizeInPoints > 0) FontData.SizeInPoints = source.FontData.SizeInPoints;
        }

        /// <summary>Puts the set colours, font and alignment into a WinForms cell style.</summary>
        public void ApplyTo(DataGridViewCellStyle style, Font baseFont)
        {
            if (!BackColor.IsEmpty) style.BackColor = BackColor;
            if (!ForeColor.IsEmpty) style.ForeColor = ForeColor;
            var f = FontData.ToFont(baseFont ?? style.Font);
            if (f != null && f != baseFont) style.Font = f;
            if (TextHAlign != HAlign.Default)
                style.Alignment = TextHAlign == HAlign.Right ? DataGridViewContentAlignment.MiddleRight
                    : TextHAlign == HAlign.Center ? DataGridViewContentAlignment.MiddleCenter : DataGridViewContentAlignment.MiddleLeft;
        }

        /// <summary>Puts the set colours and font onto a control.</summary>
        public void ApplyTo(Control c)
        {
            if (c == null) return;
            if (!BackColor.IsEmpty) c.BackColor = BackColor;
            if (!ForeColor.IsEmpty) c.ForeColor = ForeColor;
            var f = FontData.ToFont(c.Font);
            if (f != null && f != c.Font) c.Font = f;
        }

        internal static ContentAlignment ToContentAlignment(HAlign h, ContentAlignment fallback)
        {
            switch (h)
            {
                case HAlign.Left: return ContentAlignment.MiddleLeft;
                case HAlign.Center: return ContentAlignment.MiddleCenter;
                case HAlign.Right: return ContentAlignment.MiddleRight;
                default: return fallback;
            }
        }
    }

    public class AppearanceBase : Appearance { }

    /// <summary>Named appearances of a control.</summary>
    public class AppearancesCollection : IEnumerable
    {
        private readonly List<Appearance> items = new List<Appearance>();
        public int Count { get { return items.Count; } }
        public Appearance this[int index] { get { return items[index]; } }
        public Appearance this[string key] { get { return items.Find(a => a.Key == key); } }
        public Appearance Add(string key) { var a = new Appearance(key); items.Add(a); return a; }
        public int Add(Appearance appearance) { items.Add(appearance); return items.Count - 1; }
        public bool Exists(string key) { return this[key] != null; }
        public void Clear() { items.Clear(); }
        public IEnumerator GetEnumerator() { return items.GetEnumerator(); }
    }

    /// <summary>Holds an appearance by reference or by key.</summary>
    public class AppearanceHolder
    {
        public Appearance Appearance { get; set; }
        public bool HasAppearance { get { return Appearance != null; } }
    }

    public interface IValueList
    {
        /// <summary>Text shown for a stored value; null when the value is not in the list.</summary>
        string GetText(object dataValue);
        /// <summary>Stored value for a shown text; null when the text is not in the list.</summary>
        object GetValue(string text);
        /// <summary>(value, text) pairs in list order.</summary>
        IList<KeyValuePair<object, string>> GetItems();
    }

    public enum ValueListDisplayStyle { Default = 0, DisplayText, DataValue, DisplayTextAndPicture, DataValueAndPicture, Picture }
    public enum ValueListSortStyle { None = 0, Ascending, Descending, AscendingByValue, DescendingByValue }

    /// <summary>A fixed list of (data value, display text) items for a cell or editor.</summary>
    public class ValueList : IValueList
    {
        private readonly ValueListItemsCollection items;
        public ValueList() { items = new ValueListItemsCollection(this); }
        public ValueList(int key, string name) : this() { Key = name; }
        public string Key { get; set; }
        public object Tag { get; set; }
        public ValueListItemsCollection ValueListItems { get { return items; } }
        public ValueListDisplayStyle DisplayStyle { get; set; }
        public ValueListSortStyle SortStyle { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public int MaxDropDownItems { get; set; }
        public int SelectedIndex { get; set; } = -1;
        public ValueListItem SelectedItem { get { return SelectedIndex >= 0 && SelectedIndex < items.Count ? items[SelectedIndex] : null; } }

        public ValueListItem FindByDataValue(object value)
        {
            foreach (ValueListItem i in items) if (Equals(i.DataValue, value) || (i.DataValue != null && value != null && i.DataValue.ToString() == value.ToString())) return i;
            return null;
        }

        public ValueListItem FindString(string text)
        {
            foreach (ValueListItem i in items) if (string.Equals(i.DisplayText, text, StringComparison.CurrentCultureIgnoreCase)) return i;
            return null;
        }

        public string GetText(object dataValue) { var i = FindByDataValue(dataValue); return i == null ? null : i.DisplayText; }
        public object GetValue(string text) { var i = FindString(text); return i == null ? null : i.DataValue; }
        public IList<KeyValuePair<object, string>> GetItems()
        {
            var l = new List<KeyValuePair<object, string>>();
            foreach (ValueListItem i in items) l.Add(new KeyValuePair<object, string>(i.DataValue, i.DisplayText));
            return l;
        }
    }

    public class ValueListItem
    {
        private string displayText;
        public ValueListItem() { }
        public ValueListItem(object dataValue) { DataValue = dataValue; }
        public ValueListItem(object dataValue, string displayText) { DataValue = dataValue; this.displayText = displayText; }
        public object DataValue { get; set; }
        public string DisplayText { get { return displayText ?? (DataValue == null ? "" : DataValue.ToString()); } set { displayText = value; } }
        public object Tag { get; set; }
        public int Index { get; internal set; }
        public ValueList ValueList { get; internal set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public CheckState CheckState { get; set; }
        public override string ToString() { return DisplayText; }
    }

    public class ValueListItemsCollection : IEnumerable
    {
        private readonly List<ValueListItem> list = new List<ValueListItem>();
        private readonly ValueList owner;
        internal ValueListItemsCollection(ValueList owner) { this.owner = owner; }
        public int Count { get { return list.Count; } }
        public ValueListItem this[int index] { get { return list[index]; } }
        public ValueListItem Add(ValueListItem item) { item.ValueList = owner; item.Index = list.Count; list.Add(item); return item; }
        public ValueListItem Add(object dataValue) { return Add(new ValueListItem(dataValue)); }
        public ValueListItem Add(object dataValue, string displayText) { return Add(new ValueListItem(dataValue, displayText)); }
        public void AddRange(ValueListItem[] items) { foreach (var i in items) Add(i); }
        public void Insert(int index, ValueListItem item) { item.ValueList = owner; list.Insert(index, item); Renumber(); }
        public void Remove(ValueListItem item) { list.Remove(item); Renumber(); }
        public void RemoveAt(int index) { list.RemoveAt(index); Renumber(); }
        public void Clear() { list.Clear(); }
        public bool Contains(ValueListItem item) { return list.Contains(item); }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
        public ValueListItem[] All { get { return list.ToArray(); } }
        private void Renumber() { for (int i = 0; i < list.Count; i++) list[i].Index = i; }
    }

    public class ValueListsCollection : IEnumerable
    {
        private readonly List<ValueList> list = new List<ValueList>();
        public int Count { get { return list.Count; } }
        public ValueList this[int index] { get { return list[index]; } }
        public ValueList this[string key] { get { return list.Find(v => v.Key == key); } }
        public ValueList Add(string key) { var v = new ValueList { Key = key }; list.Add(v); return v; }
        public ValueList Add(ValueList valueList) { list.Add(valueList); return valueList; }
        public bool Exists(string key) { return this[key] != null; }
        public void Clear() { list.Clear(); }
        public void Remove(ValueList v) { list.Remove(v); }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    /// <summary>An element under the mouse; the stand-in hands out one element per control.</summary>
    public class UIElement
    {
        public UIElement() { }
        public UIElement(UIElement parent, Control control, object context) { Parent = parent; Control = control; Context = context; }
        public UIElement Parent { get; set; }
        public Control Control { get; set; }
        public object Context { get; set; }
        public Rectangle Rect { get; set; }
        /// <summary>
        /// In this stub this is simply the whole Rect, whereas in Infragistics this rectangle lies
        /// inside the element's borders.
        /// </summary>
        public Rectangle RectInsideBorders { get { return Rect; } }
        public UIElementsCollection ChildElements { get; } = new UIElementsCollection();

        /// <summary>The selectable object (row, cell, item) this element or one of its parents shows.</summary>
        public Infragistics.Shared.ISelectableItem SelectableItem { get { return GetContext(typeof(Infragistics.Shared.ISelectableItem), true) as Infragistics.Shared.ISelectableItem; } }
        /// <summary>
        /// In this stub this is a plain hit test returning the deepest element at the point,
        /// whereas Infragistics looks for an element that the user can resize or move at that
        /// point.
        /// </summary>
        public UIElement AdjustableElementFromPoint(Point point) { return ElementFromPoint(point); }

        public virtual object GetContext(Type type) { return GetContext(type, true); }
        public virtual object GetContext(Type type, bool checkParentElementContexts)
        {
            for (var e = this; e != null; e = checkParentElementContexts ? e.Parent : null)
                if (e.Context != null && type.IsInstanceOfType(e.Context)) return e.Context;
            return null;
        }
        public virtual object GetContext() { return Context; }

        public UIElement GetAncestor(Type type)
        {
            for (var e = Parent; e != null; e = e.Parent) if (type.IsInstanceOfType(e)) return e;
            return null;
        }

        public virtual UIElement ElementFromPoint(Point point)
        {
            foreach (UIElement c in ChildElements) { var hit = c.ElementFromPoint(point); if (hit != null) return hit; }
            return Rect.Contains(point) || Rect.IsEmpty ? this : null;
        }
    }

    public class UIElementsCollection : List<UIElement> { }

    public class ControlUIElementBase : UIElement
    {
        public ControlUIElementBase() { }
        public ControlUIElementBase(Control control) { Control = control; if (control != null) Rect = control.ClientRectangle; }
        public UIElement LastElementEntered { get; set; }
    }

    public class UIElementEventArgs : EventArgs
    {
        public UIElementEventArgs(UIElement element) { Element = element; }
        public UIElement Element { get; private set; }
    }
    public delegate void UIElementEventHandler(object sender, UIElementEventArgs e);

    public class EmbeddableUIElementBase : UIElement { }
    public class TextUIElement : UIElement { public string Text { get; set; } }
    public class ImageUIElement : UIElement { public Image Image { get; set; } }

    /// <summary>Base of the stand-in controls: holds the appearance that Infragistics controls carry.</summary>
    public class UltraControlBase : UserControl
    {
        public Appearance Appearance { get; set; } = new Appearance();
        public UIElementBorderStyle BorderStyleNone { get; set; }
        public bool UseAppStyling { get; set; }
        public bool UseOsThemes { get; set; }
        public DefaultableBoolean UseOsThemesFlag { get; set; }
        public object StyleLibraryName { get; set; }
        public string StyleSetName { get; set; }
        public bool SupportThemes { get; set; }
    }

    /// <summary>Print settings handed to WinForms printing.</summary>
    public class UltraPrintDocument : System.Drawing.Printing.PrintDocument
    {
        public UltraPrintDocument() { }
        public UltraPrintDocument(IContainer container) { if (container != null) container.Add(this); }
        public string Header { get; set; }
        public string Footer { get; set; }
    }
}

namespace Infragistics.Win.Printing
{
    /// <summary>Stand-in for the Infragistics print preview dialog: WinForms' own PrintPreviewDialog.</summary>
    public class UltraPrintPreviewDialog : PrintPreviewDialog
    {
        public UltraPrintPreviewDialog() { }
        public UltraPrintPreviewDialog(IContainer container) { if (container != null) container.Add(this); }
    }
}

namespace Infragistics.Shared
{
    public interface ISelectableItem { bool Selected { get; set; } bool IsSelectable { get; } }

    /// <summary>Overrides for the texts a control shows; kept by name.</summary>
    public class ResourceCustomizer
    {
        private readonly Dictionary<string, string> texts = new Dictionary<string, string>();
        public void SetCustomizedString(string name, string value) { texts[name] = value; }
        public string GetCustomizedString(string name) { string s; return texts.TryGetValue(name, out s) ? s : null; }
        public void ResetCustomizedString(string name) { texts.Remove(name); }
        public void ResetAllCustomizedStrings() { texts.Clear(); }
    }

    public abstract class SubObjectBase
    {
        public object Tag { get; set; }
    }

    public abstract class KeyedSubObjectBase : SubObjectBase
    {
        public string Key { get; set; }
    }

    public class SubObjectPropChangeEventArgs : EventArgs { }
}
