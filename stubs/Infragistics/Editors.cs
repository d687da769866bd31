// Stand-in for Infragistics.Win.UltraWinEditors (Infragistics NetAdvantage WinForms editors): each editor is the
// matching WinForms control with the Infragistics names on top.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    public class EditorButtonBase
    {
        public string Key { get; set; }
        public object Tag { get; set; }
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public string Text { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public int Width { get; set; }
    }
    public class EditorButton : EditorButtonBase { public EditorButton() { } public EditorButton(string key) { Key = key; } }
    public class DropDownEditorButton : EditorButton { public DropDownEditorButton() { } public DropDownEditorButton(string key) : base(key) { } public Control Control { get; set; } }
    public class ButtonsCollection : List<EditorButtonBase>
    {
        public EditorButtonBase this[string key] { get { return Find(b => b.Key == key); } }
        public bool Exists(string key) { return this[key] != null; }
    }
    public class EditorButtonEventArgs : EventArgs { public EditorButtonEventArgs(EditorButtonBase button, object context) { Button = button; Context = context; } public EditorButtonBase Button { get; private set; } public object Context { get; private set; } }
    public delegate void EditorButtonEventHandler(object sender, EditorButtonEventArgs e);
    public class ValidationErrorEventArgs : EventArgs { public bool RetainFocus { get; set; } public string ErrorMessage { get; set; } public object LastValidValue { get; set; } public string InvalidText { get; set; } }
    public delegate void ValidationErrorEventHandler(object sender, ValidationErrorEventArgs e);
}

namespace Infragistics.Win.UltraWinScrollBar
{
    public class ScrollBarLook
    {
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance ButtonAppearance { get; set; } = new Appearance();
        public Appearance ThumbAppearance { get; set; } = new Appearance();
        public Appearance TrackAppearance { get; set; } = new Appearance();
        public ScrollBarViewStyle ViewStyle { get; set; }
        public Appearance AppearanceHorizontal { get; set; } = new Appearance();
        public Appearance AppearanceVertical { get; set; } = new Appearance();
        public Appearance ButtonAppearanceHorizontal { get; set; } = new Appearance();
        public Appearance ButtonAppearanceVertical { get; set; } = new Appearance();
    }
    public enum ScrollBarViewStyle { Default = 0, Standard, Office2007, Office2010 }
}

namespace Infragistics.Win.UltraWinEditors
{
    /// <summary>Text editor: a WinForms TextBox.</summary>
    public class UltraTextEditor : TextBox, System.ComponentModel.ISupportInitialize
    {
        /// <summary>
        /// BeginInit and EndInit do nothing in this stub, so each property set takes effect at
        /// once. The real editors use this ISupportInitialize pair to hold off initialization until
        /// EndInit.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>
        /// The Appearance and the theming flags are only stored here and are never applied to the
        /// TextBox. The real editor draws itself with them.
        /// </summary>
        public Appearance Appearance { get; set; } = new Appearance();
        public new UIElementBorderStyle BorderStyle { get; set; }
        public bool UseAppStyling { get; set; }
        public bool UseOsThemes { get; set; }
        public DefaultableBoolean UseOsThemesFlag { get; set; }
        public bool AlwaysInEditMode { get; set; }
        public string NullText { get; set; }
        public object Value { get { return Text; } set { Text = value == null || value is DBNull ? "" : value.ToString(); } }
        /// <summary>
        /// Buttons in these collections are never shown. EditorButtonClick is raised only when code
        /// calls OnEditorButtonClick. The real editor draws its left and right buttons and raises
        /// the event when one is clicked.
        /// </summary>
        public ButtonsCollection ButtonsLeft { get; } = new ButtonsCollection();
        public ButtonsCollection ButtonsRight { get; } = new ButtonsCollection();
        public event EditorButtonEventHandler EditorButtonClick;
        public event EventHandler ValueChanged;
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); ValueChanged?.Invoke(this, e); }
        protected void OnEditorButtonClick(EditorButtonEventArgs e) { EditorButtonClick?.Invoke(this, e); }
    }

    /// <summary>Date editor: a WinForms DateTimePicker whose Value may be null (unchecked).</summary>
    public class UltraDateTimeEditor : DateTimePicker, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public UltraDateTimeEditor() { ShowCheckBox = false; Format = DateTimePickerFormat.Short; }
        public Appearance Appearance { get; set; } = new Appearance();
        public UIElementBorderStyle BorderStyle { get; set; }
        public bool UseAppStyling { get; set; }
        public bool UseOsThemes { get; set; }
        public bool AllowNull { get; set; } = true;
        public string NullText { get; set; }
        public string MaskInput { get; set; }
        public string FormatString { get { return CustomFormat; } set { CustomFormat = value; Format = string.IsNullOrEmpty(value) ? DateTimePickerFormat.Short : DateTimePickerFormat.Custom; } }
        public DateTime DateTime { get { return base.Value; } set { base.Value = value; } }
        public event EventHandler AfterCloseUp;
        protected override void OnCloseUp(EventArgs e) { base.OnCloseUp(e); AfterCloseUp?.Invoke(this, e); }

        /// <summary>The chosen date, or null when the editor allows none and is unchecked.</summary>
        public new object Value
        {
            get { return ShowCheckBox && !Checked ? null : base.Value; }
            set
            {
                if (value == null || value is DBNull) { if (AllowNull) { ShowCheckBox = true; Checked = false; } return; }
                base.Value = Convert.ToDateTime(value);
                if (ShowCheckBox) Checked = true;
            }
        }
    }

    /// <summary>A set of option buttons; its items are value-list items, one radio button each.</summary>
    public class UltraOptionSet : Panel, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        private readonly ValueList list = new ValueList();
        private int checkedIndex = -1;
        private bool building;
        public UltraOptionSet() { }
        public ValueListItemsCollection Items { get { return list.ValueListItems; } }
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance ItemAppearance { get; set; } = new Appearance();
        public new UIElementBorderStyle BorderStyle { get; set; }
        public bool UseAppStyling { get; set; }
        public bool UseOsThemes { get; set; }
        public bool SupportThemes { get; set; }
        public int ItemSpacingVertical { get; set; }
        public int ItemSpacingHorizontal { get; set; }
        public int ItemOrigin { get; set; }
        public EmbeddableElementDisplayStyle DisplayStyle { get; set; }
        public bool GlyphInfo { get; set; }
        public ValueListItem CheckedItem { get { return checkedIndex >= 0 && checkedIndex < Items.Count ? Items[checkedIndex] : null; } set { CheckedIndex = value == null ? -1 : value.Index; } }
        public int CheckedIndex
        {
            get { return checkedIndex; }
            set { if (checkedIndex == value) return; checkedIndex = value; Sync(); ValueChanged?.Invoke(this, EventArgs.Empty); }
        }
        public object Value
        {
            get { var i = CheckedItem; return i == null ? null : i.DataValue; }
            set { var i = list.FindByDataValue(value); CheckedIndex = i == null ? -1 : i.Index; }
        }
        public new string Text { get { var i = CheckedItem; return i == null ? "" : i.DisplayText; } set { var i = list.FindString(value); CheckedIndex = i == null ? -1 : i.Index; } }
        public event EventHandler ValueChanged;

        protected override void OnCreateControl() { base.OnCreateControl(); Sync(); }

        /// <summary>Shows one radio button per item and checks the chosen one.</summary>
        private void Sync()
        {
            if (building) return;
            building = true;
            try
            {
                // Radio buttons are rebuilt only when their count differs from the item count.
                // Changing an item's display text without adding or removing items leaves the old
                // caption on screen, whereas the real option set shows its items as they are.
                if (Controls.Count != Items.Count)
                {
                    Controls.Clear();
                    int y = 2;
                    for (int i = 0; i < Items.Count; i++)
                    {
                        int at = i;
                        var rb = new RadioButton { Text = Items[i].DisplayText, Left = 2, Top = y, AutoSize = true };
                        rb.CheckedChanged += (s, e) => { if (((RadioButton)s).Checked && !building) CheckedIndex = at; };
                        Controls.Add(rb);
                        y += rb.Height + ItemSpacingVertical;
                    }
                }
                for (int i = 0; i < Controls.Count; i++) ((RadioButton)Controls[i]).Checked = i == checkedIndex;
            }
            finally { building = false; }
        }
    }

    /// <summary>Check editor: a WinForms CheckBox.</summary>
    public class UltraCheckEditor : CheckBox, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public Appearance Appearance { get; set; } = new Appearance();
        public bool UseAppStyling { get; set; }
        public bool UseOsThemes { get; set; }
    }

    /// <summary>Combo editor: a WinForms ComboBox whose items are value-list items.</summary>
    public class UltraComboEditor : ComboBox, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        private readonly ValueList list = new ValueList();
        public new ValueListItemsCollection Items { get { Sync(); return list.ValueListItems; } }
        public Appearance Appearance { get; set; } = new Appearance();
        public bool UseAppStyling { get; set; }
        public object Value
        {
            get { var i = base.SelectedItem as ValueListItem; return i == null ? (DropDownStyle == ComboBoxStyle.DropDownList ? null : Text) : i.DataValue; }
            set { var i = list.FindByDataValue(value); Sync(); base.SelectedItem = i; if (i == null && DropDownStyle != ComboBoxStyle.DropDownList) Text = value == null ? "" : value.ToString(); }
        }
        public new ValueListItem SelectedItem { get { return base.SelectedItem as ValueListItem; } set { Sync(); base.SelectedItem = value; } }
        public event EventHandler ValueChanged;
        protected override void OnSelectedIndexChanged(EventArgs e) { base.OnSelectedIndexChanged(e); ValueChanged?.Invoke(this, e); }
        protected override void OnDropDown(EventArgs e) { Sync(); base.OnDropDown(e); }
        private void Sync()
        {
            // Value-list items reach the ComboBox only when Items, Value, SelectedItem or the
            // drop-down runs this refill, and only if the count has changed. An item replaced
            // without changing the count is not picked up, unlike the real combo, which lists its
            // value list directly.
            if (base.Items.Count == list.ValueListItems.Count) return;
            base.Items.Clear();
            foreach (ValueListItem i in list.ValueListItems) base.Items.Add(i);
        }
    }

    /// <summary>Numeric editor: a WinForms NumericUpDown.</summary>
    public class UltraNumericEditor : NumericUpDown
    {
        public Appearance Appearance { get; set; } = new Appearance();
        public new object Value { get { return base.Value; } set { base.Value = value == null || value is DBNull ? 0 : Convert.ToDecimal(value); } }
        public int MinValue { get { return (int)Minimum; } set { Minimum = value; } }
        public int MaxValue { get { return (int)Maximum; } set { Maximum = value; } }
    }
}
