// Stand-in for Infragistics.Win.UltraWinGrid.UltraCombo (Infragistics NetAdvantage WinForms grid combo): a WinForms
// ComboBox bound to the same list, listing its rows by the display member; the Infragistics rows and layout read that list.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    public class UltraCombo : ComboBox, IGridHost, IValueList, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        private readonly GridModel model;
        private readonly UltraGridLayout layout;
        private string displayMember = "", valueMember = "";
        private UltraComboStyle style;
        private int initRowDepth;

        public UltraCombo()
        {
            model = new GridModel(this);
            layout = new UltraGridLayout(this);
            BindingContext = model.BindingContext;
            base.DropDownStyle = ComboBoxStyle.DropDown;
        }

        UltraGridLayout IGridHost.Layout { get { return layout; } }
        GridModel IGridHost.Model { get { return model; } }
        DataGridView IGridHost.View { get { return null; } }
        UltraGridBase IGridHost.Owner { get { return null; } }
        void IGridHost.OnColumnChanged(UltraGridColumn column) { }
        void IGridHost.OnRowChanged(UltraGridRow row) { FireInitializeRow(row, true); }
        void IGridHost.OnListReset() { foreach (var r in model.Rows) FireInitializeRow(r, true); }
        bool IGridHost.FireBeforeCellUpdate(UltraGridCell cell, object newValue) { return true; }
        void IGridHost.FireAfterCellUpdate(UltraGridCell cell) { }

        public UltraGridLayout DisplayLayout { get { return layout; } }
        public RowsCollection Rows { get { return new RowsCollection(this, layout.Bands[0]); } }
        public Appearance Appearance { get; set; } = new Appearance();
        public UIElementBorderStyle BorderStyle { get; set; }
        public UIElementButtonStyle ButtonStyle { get; set; }
        public bool UseAppStyling { get; set; }
        public bool UseOsThemes { get; set; }
        public DefaultableBoolean UseOsThemesFlag { get; set; }
        public DefaultableBoolean UseFlatMode { get; set; }
        public bool AutoSize { get; set; }
        public EmbeddableElementDisplayStyle DisplayStyle { get; set; }
        public CharacterCasing CharacterCasing { get; set; }
        public int MaxDropDownItemsCount { get; set; }
        public bool AlwaysInEditMode { get; set; }
        /// <summary>
        /// Stored only: nothing is displayed when the value is null in this stub, unlike
        /// Infragistics, which shows this text then.
        /// </summary>
        public string NullText { get; set; }
        /// <summary>
        /// Stored only: the text stays editable in this stub, unlike Infragistics, where ReadOnly
        /// stops the user changing the value.
        /// </summary>
        public bool ReadOnly { get; set; }
        public AutoCompleteMode AutoCompleteModeIg { get; set; }
        /// <summary>
        /// These buttons are never drawn and EditorButtonClick is never raised in this stub, unlike
        /// Infragistics, which draws them at the right of the edit area and raises that event when
        /// one is clicked.
        /// </summary>
        public Infragistics.Win.UltraWinEditors.ButtonsCollection ButtonsRight { get; } = new Infragistics.Win.UltraWinEditors.ButtonsCollection();
        public bool CheckedListSettingsEnabled { get; set; }
        public bool IsDroppedDown { get { return DroppedDown; } }
        public void ToggleDropdown() { DroppedDown = !DroppedDown; }
        public void PerformAction(UltraComboAction action) { if (action == UltraComboAction.Dropdown) DroppedDown = true; else if (action == UltraComboAction.CloseDropdown) DroppedDown = false; }

        public new UltraComboStyle DropDownStyle
        {
            get { return style; }
            set { style = value; base.DropDownStyle = value == UltraComboStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown; }
        }

        public new object DataSource { get { return model.DataSource; } set { SetDataBinding(value, model.DataMember); } }
        public string DataMember { get { return model.DataMember; } set { SetDataBinding(model.DataSource, value); } }
        public new string DisplayMember { get { return displayMember; } set { displayMember = value ?? ""; ApplyMembers(); } }
        public new string ValueMember { get { return valueMember; } set { valueMember = value ?? ""; ApplyMembers(); } }

        /// <summary>Binds the list: the ComboBox lists it, band 0 gets its columns, InitializeLayout and InitializeRow fire.</summary>
        public void SetDataBinding(object dataSource, string dataMember)
        {
            base.DataSource = null;
            model.SetDataSource(dataSource, dataMember);
            if (dataSource == null) return;
            model.SyncColumns();
            object list = model.List;
            if (list != null)
            {
                base.DataSource = list;
                ApplyMembers();
            }
            InitializeLayout?.Invoke(this, new InitializeLayoutEventArgs(layout));
            foreach (var r in model.Rows) FireInitializeRow(r, false);
            if (base.DropDownStyle == ComboBoxStyle.DropDownList || list == null) { }
            SelectedIndex = -1;
        }

        private void ApplyMembers()
        {
            if (base.DataSource == null) return;
            string dm = displayMember, vm = valueMember;
            var props = model.ItemProperties;
            if (string.IsNullOrEmpty(dm) && props.Count > 0) dm = props[0].Name;
            try { base.DisplayMember = dm; } catch (ArgumentException) { }
            try { base.ValueMember = string.IsNullOrEmpty(vm) ? dm : vm; } catch (ArgumentException) { }
        }

        private void FireInitializeRow(UltraGridRow row, bool reInit)
        {
            if (initRowDepth > 0) return;
            initRowDepth++;
            try { InitializeRow?.Invoke(this, new InitializeRowEventArgs(row, reInit)); }
            finally { initRowDepth--; }
        }

        /// <summary>The selected row's value member, or the typed text when nothing in the list is chosen.</summary>
        public object Value
        {
            get
            {
                if (SelectedIndex >= 0) return base.DataSource != null && !string.IsNullOrEmpty(base.ValueMember) ? SelectedValue : SelectedItem;
                return base.DropDownStyle == ComboBoxStyle.DropDownList || string.IsNullOrEmpty(Text) ? null : Text;
            }
            set
            {
                if (value == null || value is DBNull) { SelectedIndex = -1; if (base.DropDownStyle != ComboBoxStyle.DropDownList) Text = ""; return; }
                if (base.DataSource != null && !string.IsNullOrEmpty(base.ValueMember))
                {
                    var items = GetItems();
                    for (int i = 0; i < items.Count; i++)
                        if (Equals(items[i].Key, value) || (items[i].Key != null && items[i].Key.ToString() == value.ToString())) { SelectedIndex = i; return; }
                    SelectedIndex = -1;
                    if (base.DropDownStyle != ComboBoxStyle.DropDownList) Text = value.ToString();
                }
                else Text = value.ToString();
            }
        }

        public UltraGridRow SelectedRow
        {
            get { return SelectedIndex < 0 ? null : model.GetRowAt(SelectedIndex); }
            set { SelectedIndex = value == null ? -1 : value.Index; }
        }
        public UltraGridRow ActiveRow { get { return SelectedRow; } set { SelectedRow = value; } }
        public bool IsItemInList() { return SelectedIndex >= 0; }
        public bool IsItemInList(string text) { return GetValue(text) != null; }

        public event InitializeLayoutEventHandler InitializeLayout;
        public event InitializeRowEventHandler InitializeRow;
        public event RowSelectedEventHandler RowSelected;
        public event EventHandler ValueChanged;
        public event CancelEventHandler BeforeDropDown;
        public event EventHandler AfterDropDown;
        public event EventHandler AfterCloseUp;
        public event Infragistics.Win.UltraWinEditors.EditorButtonEventHandler EditorButtonClick;
        /// <summary>
        /// Never raised in this stub, unlike Infragistics, which raises it when the entered text
        /// matches no list item.
        /// </summary>
        public event Infragistics.Win.UltraWinEditors.ValidationErrorEventHandler ItemNotInList;

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            RowSelected?.Invoke(this, new RowSelectedEventArgs(SelectedRow));
            ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            if (SelectedIndex < 0 && base.DropDownStyle != ComboBoxStyle.DropDownList) ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnDropDown(EventArgs e)
        {
            var ce = new CancelEventArgs();
            // A BeforeDropDown handler that sets Cancel is ignored here, so the list still opens,
            // unlike Infragistics, where setting Cancel stops the dropdown.
            BeforeDropDown?.Invoke(this, ce);
            base.OnDropDown(e);
            AfterDropDown?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnDropDownClosed(EventArgs e)
        {
            base.OnDropDownClosed(e);
            AfterCloseUp?.Invoke(this, EventArgs.Empty);
        }

        public string GetText(object dataValue) { return ListLookup.GetText(model, displayMember, valueMember, dataValue); }
        public object GetValue(string text) { return ListLookup.GetValue(model, displayMember, valueMember, text); }
        public IList<KeyValuePair<object, string>> GetItems() { return ListLookup.GetItems(model, string.IsNullOrEmpty(displayMember) ? base.DisplayMember : displayMember, string.IsNullOrEmpty(valueMember) ? base.ValueMember : valueMember); }
    }

    public enum UltraComboAction { Dropdown = 0, CloseDropdown, ToggleDropdown }
}
