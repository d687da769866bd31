// Stand-in for DevExpress.XtraPivotGrid (DevExpress WinForms pivot grid): the control sums its data source's rows by
// the fields the code sets (row-area and column-area fields group, data-area fields are summarised) and shows the result
// in a WinForms DataGridView with grand totals. Unbound fields are DataTable expression columns; the layout is saved and
// restored as XML; the customization form moves fields between the areas.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.Data;
using DevExpress.Data.PivotGrid;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraPivotGrid.Customization;

namespace DevExpress.XtraPivotGrid
{
    public enum PivotArea { RowArea = 0, ColumnArea, FilterArea, DataArea }
    public enum PivotTotalsVisibility { AutomaticTotals = 0, CustomTotals, None }
    public enum PivotGridValueType { Value = 0, Total, GrandTotal, CustomTotal }
    public enum PivotGridHitTest { None = 0, HeadersArea, Value, Cell }
    public enum PivotFilterType { Excluded = 0, Included }

    public class PivotGridFieldOptions
    {
        public bool AllowRunTimeSummaryChange { get; set; }
        public bool ShowSummaryTypeName { get; set; }
        public bool ShowTotals { get; set; } = true;
        public bool ShowCustomTotals { get; set; } = true;
        public bool ShowGrandTotal { get; set; } = true;
        public bool ShowUnboundExpressionMenu { get; set; }
        public bool AllowDrag { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool AllowSort { get; set; } = true;
    }

    public class PivotGridFieldToolTips
    {
        public string ValueText { get; set; }
        public string HeaderText { get; set; }
    }

    /// <summary>Values of a field that the pivot leaves out (or, with Included, the only ones it keeps).</summary>
    public class PivotGridFieldFilterValues
    {
        private readonly List<object> values = new List<object>();
        internal PivotGridField Field;
        public PivotFilterType FilterType { get; set; }
        public bool HasFilter { get { return values.Count > 0 || FilterType == PivotFilterType.Included; } }
        public object[] ValuesExcluded
        {
            get { return FilterType == PivotFilterType.Excluded ? values.ToArray() : AllValues().Where(v => !Contains(v)).ToArray(); }
            set { FilterType = PivotFilterType.Excluded; values.Clear(); if (value != null) values.AddRange(value); }
        }
        /// <summary>The field's values in the data that pass the filter.</summary>
        public object[] ValuesIncluded
        {
            get { return FilterType == PivotFilterType.Included ? values.ToArray() : AllValues().Where(v => !Contains(v)).ToArray(); }
            set { FilterType = PivotFilterType.Included; values.Clear(); if (value != null) values.AddRange(value); }
        }
        public void Clear() { values.Clear(); FilterType = PivotFilterType.Excluded; }
        public void Add(object value) { values.Add(value); }
        private bool Contains(object v) { return values.Any(x => Equals(x, v) || (x != null && v != null && x.ToString() == v.ToString())); }
        internal bool Passes(object v) { bool has = Contains(v); return FilterType == PivotFilterType.Excluded ? !has : has; }
        private IEnumerable<object> AllValues() { return Field == null || Field.Owner == null ? Enumerable.Empty<object>() : Field.Owner.DistinctValues(Field); }
    }

    public class PivotGridField
    {
        private string caption;
        internal PivotGridControl Owner;

        public PivotGridField() { FilterValues = new PivotGridFieldFilterValues { Field = this }; }
        public PivotGridField(string fieldName, PivotArea area) : this() { FieldName = fieldName; Area = area; }

        public string Name { get; set; } = "";
        public string FieldName { get; set; } = "";
        public string Caption { get { return string.IsNullOrEmpty(caption) ? FieldName : caption; } set { caption = value; } }
        private PivotArea area;

        /// <summary>The area; a field moved to another area goes to its end.</summary>
        public PivotArea Area
        {
            get { return area; }
            set
            {
                if (area == value) return;
                area = value;
                if (Owner != null) AreaIndex = Owner.Fields.Items.Count(f => f != this && f.Area == value);
            }
        }
        public int AreaIndex { get; set; } = -1;
        public bool Visible { get; set; } = true;
        public int Width { get; set; } = 100;
        public int Index { get { return Owner == null ? -1 : Owner.Fields.IndexOf(this); } }
        public PivotSummaryType SummaryType { get; set; } = PivotSummaryType.Sum;
        public PivotSummaryDisplayType SummaryDisplayType { get; set; }
        public FormatInfo CellFormat { get; } = new FormatInfo();
        public FormatInfo ValueFormat { get; } = new FormatInfo();
        public FormatInfo TotalCellFormat { get; } = new FormatInfo();
        public FormatInfo GrandTotalCellFormat { get; } = new FormatInfo();
        public UnboundColumnType UnboundType { get; set; }
        public string UnboundFieldName { get; set; } = "";
        public string UnboundExpression { get; set; } = "";
        public PivotGridFieldOptions Options { get; } = new PivotGridFieldOptions();
        public PivotGridFieldToolTips ToolTips { get; } = new PivotGridFieldToolTips();
        public PivotGridFieldFilterValues FilterValues { get; private set; }
        public PivotTotalsVisibility TotalsVisibility { get; set; }
        public object Tag { get; set; }

        /// <summary>The column of the (expression-extended) table this field reads.</summary>
        internal string SourceColumn { get { return !string.IsNullOrEmpty(UnboundFieldName) ? UnboundFieldName : FieldName; } }
        public override string ToString() { return Caption; }
    }

    public class PivotGridFieldCollection : IEnumerable
    {
        private readonly PivotGridControl owner;
        private readonly List<PivotGridField> list = new List<PivotGridField>();
        internal PivotGridFieldCollection(PivotGridControl owner) { this.owner = owner; }
        public int Count { get { return list.Count; } }
        public PivotGridField this[int index] { get { return list[index]; } }

        /// <summary>The field with this field name (or name), or null.</summary>
        public PivotGridField this[string fieldName]
        {
            get
            {
                return list.FirstOrDefault(f => string.Equals(f.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
                    ?? list.FirstOrDefault(f => string.Equals(f.Name, fieldName, StringComparison.OrdinalIgnoreCase));
            }
        }
        public PivotGridField FieldByName(string name) { return list.FirstOrDefault(f => string.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase)); }
        public int IndexOf(PivotGridField f) { return list.IndexOf(f); }
        public PivotGridField Add() { return Add(new PivotGridField()); }
        public PivotGridField Add(string fieldName, PivotArea area) { return Add(new PivotGridField(fieldName, area)); }
        public PivotGridField Add(PivotGridField f)
        {
            f.Owner = owner;
            if (f.AreaIndex < 0) f.AreaIndex = list.Count(x => x.Area == f.Area);
            list.Add(f);
            owner.Changed();
            return f;
        }
        public void AddRange(PivotGridField[] fields) { foreach (var f in fields) Add(f); }
        public void Remove(PivotGridField f) { list.Remove(f); owner.Changed(); }
        public void RemoveAt(int index) { list.RemoveAt(index); owner.Changed(); }
        public void Clear() { list.Clear(); owner.Changed(); }
        internal List<PivotGridField> Items { get { return list; } }
        public IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
    }

    public class PivotGridOptionsCustomization
    {
        public bool AllowDrag { get; set; } = true;
        public bool AllowEdit { get; set; } = true;
        public bool AllowExpand { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool AllowPrefilter { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool AllowSortBySummary { get; set; } = true;
        public CustomizationFormStyle CustomizationFormStyle { get; set; }
    }

    public class PivotGridOptionsPrint
    {
        public DefaultBoolean PrintColumnHeaders { get; set; } = DefaultBoolean.Default;
        public DefaultBoolean PrintDataHeaders { get; set; } = DefaultBoolean.Default;
        public DefaultBoolean PrintFilterHeaders { get; set; } = DefaultBoolean.Default;
        public DefaultBoolean PrintRowHeaders { get; set; } = DefaultBoolean.Default;
    }

    public class PivotGridOptionsView
    {
        public bool ShowGrandTotalsForSingleValues { get; set; } = true;
        public bool ShowColumnGrandTotals { get; set; } = true;
        public bool ShowRowGrandTotals { get; set; } = true;
        public bool ShowColumnTotals { get; set; } = true;
        public bool ShowRowTotals { get; set; } = true;
    }

    /// <summary>A filter over the source rows, as a DataView row filter expression.</summary>
    public class PrefilterBase
    {
        internal PivotGridControl Owner;
        private string criteria = "";
        public string CriteriaString { get { return criteria; } set { criteria = value ?? ""; if (Owner != null) Owner.Changed(); } }
        public bool Enabled { get; set; } = true;
    }

    public class PivotGridHeadersAreaInfo { public PivotGridField Field { get; internal set; } }

    public class PivotGridHitInfo
    {
        public PivotGridHitTest HitTest { get; internal set; }
        public PivotGridField HeaderField { get; internal set; }
        public PivotGridHeadersAreaInfo HeadersAreaInfo { get; } = new PivotGridHeadersAreaInfo();
    }

    public class PivotCellEventArgs : EventArgs
    {
        private readonly PivotGridControl owner;
        private readonly List<DataRow> rows;
        internal PivotCellEventArgs(PivotGridControl owner, PivotGridField dataField, List<DataRow> rows, object value) { this.owner = owner; DataField = dataField; this.rows = rows; Value = value; }
        public PivotGridField DataField { get; private set; }
        public object Value { get; private set; }

        /// <summary>The source rows that make up the cell.</summary>
        public object CreateDrillDownDataSource()
        {
            var t = owner.SourceTable == null ? new DataTable() : owner.SourceTable.Clone();
            foreach (var r in rows) t.ImportRow(r);
            return t.DefaultView;
        }
    }
    public delegate void PivotCellEventHandler(object sender, PivotCellEventArgs e);

    public class CustomizationFormShowingEventArgs : EventArgs
    {
        internal CustomizationFormShowingEventArgs(CustomizationForm form) { CustomizationForm = form; }
        public CustomizationForm CustomizationForm { get; private set; }
        public Control ParentControl { get; set; }
        public bool Cancel { get; set; }
    }
    public delegate void CustomizationFormShowingEventHandler(object sender, CustomizationFormShowingEventArgs e);

    public class CustomExportFieldValueEventArgs : EventArgs
    {
        internal CustomExportFieldValueEventArgs(PivotGridField field, PivotGridValueType type, object value, DevExpress.XtraPrinting.TextBrick brick) { Field = field; ValueType = type; Value = value; Brick = brick; }
        public PivotGridField Field { get; private set; }
        public PivotGridValueType ValueType { get; private set; }
        public object Value { get; private set; }
        public DevExpress.XtraPrinting.IVisualBrick Brick { get; private set; }
    }

    /// <summary>The computed pivot: header texts, then rows of cell texts, with the source rows of each data cell.</summary>
    internal sealed class PivotResult
    {
        internal readonly List<string> Headers = new List<string>();
        internal readonly List<PivotGridField> HeaderFields = new List<PivotGridField>();
        internal readonly List<List<string>> Rows = new List<List<string>>();
        internal readonly List<List<List<DataRow>>> CellRows = new List<List<List<DataRow>>>();
        internal readonly List<List<object>> CellValues = new List<List<object>>();
        internal readonly List<List<object>> ColumnKeys = new List<List<object>>();
        internal int RowFieldCount;
    }

    /// <summary>The pivot grid control.</summary>
    public class PivotGridControl : UserControl, ISupportInitialize
    {
        private readonly DataGridView view = new DataGridView
        {
            Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersVisible = false,
            AutoGenerateColumns = false, BackgroundColor = SystemColors.Window, SelectionMode = DataGridViewSelectionMode.CellSelect
        };
        private readonly Label filterStrip = new Label { Dock = DockStyle.Top, Height = 20, TextAlign = ContentAlignment.MiddleLeft, BackColor = SystemColors.Control };
        private object dataSource;
        private int updateDepth;
        private CustomizationForm customizationForm;
        internal PivotResult Result;
        internal DataTable SourceTable;

        public PivotGridControl()
        {
            Fields = new PivotGridFieldCollection(this);
            Prefilter = new PrefilterBase { Owner = this };
            Controls.Add(view);
            Controls.Add(filterStrip);
            view.CellDoubleClick += (s, e) => OnCellDoubleClick(e.RowIndex, e.ColumnIndex);
            view.MouseDoubleClick += (s, e) => OnMouseDoubleClick(new MouseEventArgs(e.Button, e.Clicks, e.X + view.Left, e.Y + view.Top, e.Delta));
            view.MouseClick += (s, e) => OnMouseClick(new MouseEventArgs(e.Button, e.Clicks, e.X + view.Left, e.Y + view.Top, e.Delta));
            view.MouseUp += (s, e) => OnMouseUp(new MouseEventArgs(e.Button, e.Clicks, e.X + view.Left, e.Y + view.Top, e.Delta));
        }

        public PivotGridFieldCollection Fields { get; private set; }
        public PrefilterBase Prefilter { get; private set; }
        public PivotGridOptionsCustomization OptionsCustomization { get; } = new PivotGridOptionsCustomization();
        public PivotGridOptionsPrint OptionsPrint { get; } = new PivotGridOptionsPrint();
        public PivotGridOptionsView OptionsView { get; } = new PivotGridOptionsView();
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        /// <summary>
        /// This stub always returns true; in DevExpress the property reports whether the
        /// XtraPrinting library can be loaded, so it can be false.
        /// </summary>
        public bool IsPrintingAvailable { get { return true; } }
        public CustomizationForm CustomizationForm { get { return customizationForm; } }

        public event CustomizationFormShowingEventHandler ShowingCustomizationForm;
        public event PivotCellEventHandler CellDoubleClick;
        public event EventHandler<CustomExportFieldValueEventArgs> CustomExportFieldValue;

        public object DataSource { get { return dataSource; } set { dataSource = value; Changed(); } }

        /// <summary>
        /// BeginInit and EndInit do nothing in this stub, whereas the DevExpress control defers
        /// loading and layout until EndInit; here every DataSource set or field add recomputes at
        /// once unless BeginUpdate is pending.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() { }
        public void BeginUpdate() { updateDepth++; }
        public void EndUpdate() { if (--updateDepth <= 0) { updateDepth = 0; Changed(); } }
        public void RefreshData() { Changed(); }

        /// <summary>Makes one field per column of the data source, all in the filter area and hidden from the areas until placed.</summary>
        public void RetrieveFields()
        {
            BeginUpdate();
            Fields.Items.Clear();
            var t = BaseTable();
            if (t != null)
                foreach (DataColumn c in t.Columns)
                    Fields.Add(new PivotGridField(c.ColumnName, PivotArea.FilterArea) { Name = "field" + c.ColumnName, Caption = string.IsNullOrEmpty(c.Caption) || c.Caption == c.ColumnName ? null : c.Caption });
            EndUpdate();
        }

        /// <summary>Shows the customization form (in the parent control the ShowingCustomizationForm handler gives, or in a window).</summary>
        public void FieldsCustomization()
        {
            if (customizationForm == null || customizationForm.IsDisposed) customizationForm = new CustomizationForm(this);
            var e = new CustomizationFormShowingEventArgs(customizationForm);
            ShowingCustomizationForm?.Invoke(this, e);
            if (e.Cancel) return;
            customizationForm.Populate();
            if (e.ParentControl != null)
            {
                if (customizationForm.Parent != e.ParentControl) e.ParentControl.Controls.Add(customizationForm);
                customizationForm.Visible = true;
            }
            else if (customizationForm.Parent == null)
            {
                var host = new Form { Text = DevExpress.XtraPivotGrid.Localization.PivotGridLocalizer.GetString(DevExpress.XtraPivotGrid.Localization.PivotGridStringId.CustomizationFormText), Width = 320, Height = 480, FormBorderStyle = FormBorderStyle.SizableToolWindow, ShowInTaskbar = false };
                customizationForm.Dock = DockStyle.Fill;
                host.Controls.Add(customizationForm);
                host.Show(FindForm());
            }
        }

        /// <summary>Asks for the expression of an unbound field (a DataTable expression over the source columns).</summary>
        public void ShowUnboundExpressionEditor(PivotGridField field)
        {
            if (field == null) return;
            using (var f = new Form { Text = field.Caption, Width = 480, Height = 170, StartPosition = FormStartPosition.CenterParent, FormBorderStyle = FormBorderStyle.FixedDialog, MinimizeBox = false, MaximizeBox = false })
            {
                var cols = BaseTable() == null ? "" : string.Join(", ", BaseTable().Columns.Cast<DataColumn>().Select(c => "[" + c.ColumnName + "]"));
                var hint = new Label { Text = cols, Dock = DockStyle.Top, Height = 40 };
                var box = new TextBox { Text = field.UnboundExpression, Dock = DockStyle.Top };
                var ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Bottom };
                f.Controls.Add(box); f.Controls.Add(hint); f.Controls.Add(ok);
                f.AcceptButton = ok;
                if (f.ShowDialog(FindForm()) == DialogResult.OK) { field.UnboundExpression = box.Text; Changed(); }
            }
        }

        /// <summary>Where a point of the control falls: on a data field's header or on a cell.</summary>
        public PivotGridHitInfo CalcHitInfo(Point point)
        {
            var info = new PivotGridHitInfo();
            var h = view.HitTest(point.X - view.Left, point.Y - view.Top);
            if (Result == null || h.ColumnIndex < 0 || h.ColumnIndex >= Result.HeaderFields.Count) return info;
            if (h.Type == DataGridViewHitTestType.ColumnHeader)
            {
                info.HitTest = PivotGridHitTest.HeadersArea;
                info.HeaderField = Result.HeaderFields[h.ColumnIndex];
                info.HeadersAreaInfo.Field = info.HeaderField;
            }
            else if (h.Type == DataGridViewHitTestType.Cell) info.HitTest = h.ColumnIndex < Result.RowFieldCount ? PivotGridHitTest.Value : PivotGridHitTest.Cell;
            return info;
        }

        // ---- layout ----
        public void SaveLayoutToStream(Stream stream) { SaveLayoutToStream(stream, OptionsLayoutBase.FullLayout); }

        /// <summary>Writes the fields (areas, order, captions, summaries, formats, expressions, filters) as XML.</summary>
        public void SaveLayoutToStream(Stream stream, OptionsLayoutBase options)
        {
            // The options argument is ignored in this stub, and every field is always written as
            // this stub's own XML; DevExpress uses the OptionsLayoutBase settings to choose which
            // parts of the layout are stored.
            var x = new XElement("PivotGridLayout", new XElement("Prefilter", Prefilter.CriteriaString),
                Fields.Items.Select(f => new XElement("Field",
                    new XAttribute("Name", f.Name ?? ""), new XAttribute("FieldName", f.FieldName ?? ""), new XAttribute("Caption", f.Caption ?? ""),
                    new XAttribute("Area", f.Area), new XAttribute("AreaIndex", f.AreaIndex), new XAttribute("Visible", f.Visible), new XAttribute("Width", f.Width),
                    new XAttribute("SummaryType", f.SummaryType), new XAttribute("SummaryDisplayType", f.SummaryDisplayType),
                    new XAttribute("CellFormatType", f.CellFormat.FormatType), new XAttribute("CellFormatString", f.CellFormat.FormatString ?? ""),
                    new XAttribute("ValueFormatType", f.ValueFormat.FormatType), new XAttribute("ValueFormatString", f.ValueFormat.FormatString ?? ""),
                    new XAttribute("UnboundType", f.UnboundType), new XAttribute("UnboundFieldName", f.UnboundFieldName ?? ""), new XAttribute("UnboundExpression", f.UnboundExpression ?? ""),
                    new XAttribute("ShowSummaryTypeName", f.Options.ShowSummaryTypeName), new XAttribute("ShowTotals", f.Options.ShowTotals),
                    new XAttribute("ShowCustomTotals", f.Options.ShowCustomTotals), new XAttribute("ShowGrandTotal", f.Options.ShowGrandTotal),
                    new XAttribute("TotalsVisibility", f.TotalsVisibility), new XAttribute("FilterType", f.FilterValues.FilterType),
                    new XElement("Filter", (f.FilterValues.FilterType == PivotFilterType.Excluded ? f.FilterValues.ValuesExcluded : f.FilterValues.ValuesIncluded).Select(v => new XElement("Value", Convert.ToString(v, CultureInfo.InvariantCulture)))))));
            var w = new StreamWriter(stream);
            w.Write(x.ToString());
            w.Flush();
        }

        public void RestoreLayoutFromStream(Stream stream) { RestoreLayoutFromStream(stream, OptionsLayoutBase.FullLayout); }

        /// <summary>Reads fields written by SaveLayoutToStream; throws on anything else.</summary>
        public void RestoreLayoutFromStream(Stream stream, OptionsLayoutBase options)
        {
            // The options argument is ignored here too, and all existing fields are replaced by
            // the ones read; DevExpress applies the OptionsLayoutBase settings when restoring.
            var x = XElement.Load(new StreamReader(stream));
            if (x.Name != "PivotGridLayout") throw new FormatException("Not a pivot grid layout.");
            BeginUpdate();
            Fields.Items.Clear();
            Prefilter.CriteriaString = (string)x.Element("Prefilter") ?? "";
            foreach (var e in x.Elements("Field"))
            {
                var f = new PivotGridField
                {
                    Name = (string)e.Attribute("Name"), FieldName = (string)e.Attribute("FieldName"), Caption = (string)e.Attribute("Caption"),
                    Area = (PivotArea)Enum.Parse(typeof(PivotArea), (string)e.Attribute("Area")), AreaIndex = (int)e.Attribute("AreaIndex"),
                    Visible = (bool)e.Attribute("Visible"), Width = (int)e.Attribute("Width"),
                    SummaryType = (PivotSummaryType)Enum.Parse(typeof(PivotSummaryType), (string)e.Attribute("SummaryType")),
                    SummaryDisplayType = (PivotSummaryDisplayType)Enum.Parse(typeof(PivotSummaryDisplayType), (string)e.Attribute("SummaryDisplayType")),
                    UnboundType = (UnboundColumnType)Enum.Parse(typeof(UnboundColumnType), (string)e.Attribute("UnboundType")),
                    UnboundFieldName = (string)e.Attribute("UnboundFieldName"), UnboundExpression = (string)e.Attribute("UnboundExpression"),
                    TotalsVisibility = (PivotTotalsVisibility)Enum.Parse(typeof(PivotTotalsVisibility), (string)e.Attribute("TotalsVisibility")),
                };
                f.CellFormat.FormatType = (FormatType)Enum.Parse(typeof(FormatType), (string)e.Attribute("CellFormatType"));
                f.CellFormat.FormatString = (string)e.Attribute("CellFormatString");
                f.ValueFormat.FormatType = (FormatType)Enum.Parse(typeof(FormatType), (string)e.Attribute("ValueFormatType"));
                f.ValueFormat.FormatString = (string)e.Attribute("ValueFormatString");
                f.Options.ShowSummaryTypeName = (bool)e.Attribute("ShowSummaryTypeName");
                f.Options.ShowTotals = (bool)e.Attribute("ShowTotals");
                f.Options.ShowCustomTotals = (bool)e.Attribute("ShowCustomTotals");
                f.Options.ShowGrandTotal = (bool)e.Attribute("ShowGrandTotal");
                var values = e.Element("Filter") == null ? new object[0] : e.Element("Filter").Elements("Value").Select(v => (object)v.Value).ToArray();
                if ((string)e.Attribute("FilterType") == "Included") f.FilterValues.ValuesIncluded = values; else f.FilterValues.ValuesExcluded = values;
                Fields.Add(f);
            }
            EndUpdate();
        }

        // ---- computing ----
        internal void Changed()
        {
            if (updateDepth > 0) return;
            Compute();
            if (customizationForm != null && !customizationForm.IsDisposed) customizationForm.Populate();
        }

        /// <summary>
        /// Only a DataTable, a DataView (copied with ToTable) or the first table of a DataSet is
        /// read in this stub; any other source gives null and an empty grid. DevExpress also binds
        /// lists and other IList or ITypedList sources.
        /// </summary>
        private DataTable BaseTable()
        {
            if (dataSource is DataTable t) return t;
            if (dataSource is DataView v) return v.ToTable();
            if (dataSource is DataSet ds && ds.Tables.Count > 0) return ds.Tables[0];
            return null;
        }

        /// <summary>The source table with one expression column per unbound field.</summary>
        private DataTable BuildSource()
        {
            var t = BaseTable();
            if (t == null) return null;
            var unbound = Fields.Items.Where(f => !string.IsNullOrEmpty(f.UnboundFieldName) && !string.IsNullOrEmpty(f.UnboundExpression)).ToList();
            if (unbound.Count == 0) return t;
            var c = t.Copy();
            foreach (var f in unbound)
            {
                if (c.Columns.Contains(f.UnboundFieldName)) continue;
                var type = f.UnboundType == UnboundColumnType.Integer ? typeof(int) : f.UnboundType == UnboundColumnType.Decimal ? typeof(decimal)
                    : f.UnboundType == UnboundColumnType.DateTime ? typeof(DateTime) : f.UnboundType == UnboundColumnType.Boolean ? typeof(bool)
                    : f.UnboundType == UnboundColumnType.String ? typeof(string) : typeof(object);
                // The expression is a System.Data column expression in this stub, and an
                // expression that fails to parse or evaluate is dropped silently, so the field
                // reads no column. DevExpress evaluates unbound expressions in its own
                // criteria-language syntax.
                try { c.Columns.Add(f.UnboundFieldName, type, f.UnboundExpression); }
                catch (Exception ex) when (ex is EvaluateException || ex is SyntaxErrorException || ex is ArgumentException || ex is InvalidCastException) { }
            }
            return c;
        }

        internal IEnumerable<object> DistinctValues(PivotGridField f)
        {
            var t = SourceTable ?? BuildSource();
            if (t == null || !t.Columns.Contains(f.SourceColumn)) return Enumerable.Empty<object>();
            return t.Rows.Cast<DataRow>().Select(r => r[f.SourceColumn]).Distinct(new ValueComparer()).OrderBy(v => v, new ValueComparer()).ToList();
        }

        private sealed class ValueComparer : IEqualityComparer<object>, IComparer<object>
        {
            public new bool Equals(object a, object b) { return Compare(a, b) == 0; }
            public int GetHashCode(object o) { return o == null || o is DBNull ? 0 : o.GetHashCode(); }
            public int Compare(object a, object b)
            {
                bool an = a == null || a is DBNull, bn = b == null || b is DBNull;
                if (an || bn) return an == bn ? 0 : an ? -1 : 1;
                if (a.GetType() == b.GetType() && a is IComparable ca) return ca.CompareTo(b);
                return string.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCulture);
            }
        }

        private sealed class KeyComparer : IEqualityComparer<object[]>, IComparer<object[]>
        {
            private static readonly ValueComparer V = new ValueComparer();
            public bool Equals(object[] a, object[] b) { return Compare(a, b) == 0; }
            public int GetHashCode(object[] k) { int h = 17; foreach (var o in k) h = h * 31 + V.GetHashCode(o); return h; }
            public int Compare(object[] a, object[] b) { for (int i = 0; i < a.Length; i++) { int c = V.Compare(a[i], b[i]); if (c != 0) return c; } return 0; }
        }

        private static object Summarise(PivotSummaryType type, IEnumerable<DataRow> rows, string column)
        {
            var vals = rows.Select(r => r.Table.Columns.Contains(column) ? r[column] : null).Where(v => v != null && !(v is DBNull)).ToList();
            if (type == PivotSummaryType.Count) return vals.Count;
            var nums = new List<decimal>();
            foreach (var v in vals) { try { nums.Add(Convert.ToDecimal(v, CultureInfo.CurrentCulture)); } catch (FormatException) { } catch (InvalidCastException) { } }
            if (type == PivotSummaryType.Min) return vals.Count == 0 ? null : vals.OrderBy(x => x, new ValueComparer()).First();
            if (type == PivotSummaryType.Max) return vals.Count == 0 ? null : vals.OrderBy(x => x, new ValueComparer()).Last();
            if (nums.Count == 0) return null;
            switch (type)
            {
                case PivotSummaryType.Average: return nums.Average();
                case PivotSummaryType.StdDev:
                case PivotSummaryType.StdDevp:
                case PivotSummaryType.Var:
                case PivotSummaryType.Varp:
                    double mean = (double)nums.Average();
                    double ss = nums.Sum(n => ((double)n - mean) * ((double)n - mean));
                    int den = type == PivotSummaryType.StdDev || type == PivotSummaryType.Var ? nums.Count - 1 : nums.Count;
                    if (den <= 0) return null;
                    double var = ss / den;
                    return type == PivotSummaryType.Var || type == PivotSummaryType.Varp ? var : Math.Sqrt(var);
                default: return nums.Sum();
            }
        }

        private static decimal? Num(object v) { if (v == null || v is DBNull) return null; try { return Convert.ToDecimal(v); } catch (InvalidCastException) { return null; } catch (FormatException) { return null; } }

        /// <summary>Groups the source rows by the row and column fields and summarises the data fields, then shows the table.</summary>
        private void Compute()
        {
            var result = new PivotResult();
            var t = BuildSource();
            SourceTable = t;
            IEnumerable<DataRow> rows = t == null ? Enumerable.Empty<DataRow>() : t.Rows.Cast<DataRow>();
            if (t != null && Prefilter.Enabled && !string.IsNullOrWhiteSpace(Prefilter.CriteriaString))
            {
                // CriteriaString is applied as DataTable.Select filter syntax in this stub, and
                // criteria that fail to parse or evaluate are ignored, so all rows pass.
                // DevExpress expects criteria-language text, as built by CriteriaOperator.
                try { rows = t.Select(Prefilter.CriteriaString); } catch (Exception ex) when (ex is EvaluateException || ex is SyntaxErrorException) { }
            }
            Func<PivotGridField, bool> usable = f => f.Visible && t != null && t.Columns.Contains(f.SourceColumn);
            var filtered = Fields.Items.Where(f => usable(f) && f.FilterValues.HasFilter).ToList();
            var list = rows.Where(r => filtered.All(f => f.FilterValues.Passes(r[f.SourceColumn]))).ToList();
            var rowFields = Fields.Items.Where(f => f.Area == PivotArea.RowArea && f.Visible).OrderBy(f => f.AreaIndex).ToList();
            var colFields = Fields.Items.Where(f => f.Area == PivotArea.ColumnArea && f.Visible).OrderBy(f => f.AreaIndex).ToList();
            var dataFields = Fields.Items.Where(f => f.Area == PivotArea.DataArea && usable(f)).OrderBy(f => f.AreaIndex).ToList();
            Func<DataRow, PivotGridField, object> val = (r, f) => t != null && t.Columns.Contains(f.SourceColumn) ? r[f.SourceColumn] : null;
            var kc = new KeyComparer();
            var rowKeys = list.Select(r => rowFields.Select(f => val(r, f)).ToArray()).Distinct(kc).OrderBy(k => k, kc).ToList();
            var colKeys = list.Select(r => colFields.Select(f => val(r, f)).ToArray()).Distinct(kc).OrderBy(k => k, kc).ToList();
            if (colKeys.Count == 0) colKeys.Add(new object[0]);
            var groups = list.GroupBy(r => Tuple.Create(rowFields.Select(f => val(r, f)).ToArray(), colFields.Select(f => val(r, f)).ToArray()),
                new TupleComparer(kc)).ToDictionary(g => g.Key, g => g.ToList(), new TupleComparer(kc));

            result.RowFieldCount = rowFields.Count;
            foreach (var f in rowFields) { result.Headers.Add(f.Caption); result.HeaderFields.Add(f); }
            bool singleCol = colKeys.Count == 1 && colKeys[0].Length == 0;
            var colSpecs = new List<Tuple<object[], PivotGridField>>();
            foreach (var ck in colKeys)
                foreach (var df in dataFields)
                {
                    string colText = string.Join(" | ", ck.Select((v, i) => colFields[i].ValueFormat.GetDisplayText(v)));
                    string dataText = df.Caption + (df.Options.ShowSummaryTypeName ? " (" + df.SummaryType + ")" : "");
                    result.Headers.Add(singleCol ? dataText : dataFields.Count > 1 ? colText + " - " + dataText : colText);
                    result.HeaderFields.Add(df);
                    colSpecs.Add(Tuple.Create(ck, df));
                    result.ColumnKeys.Add(ck.ToList());
                }
            bool grandCols = !singleCol && OptionsView.ShowRowGrandTotals && (dataFields.Count > 1 || OptionsView.ShowGrandTotalsForSingleValues || colKeys.Count > 1);
            if (grandCols)
                foreach (var df in dataFields) { result.Headers.Add(Localization.PivotGridLocalizer.GetString(Localization.PivotGridStringId.GrandTotal) + (dataFields.Count > 1 ? " - " + df.Caption : "")); result.HeaderFields.Add(df); result.ColumnKeys.Add(null); }

            Action<object[], Func<object[], bool>> addRow = (rk, rowMatch) =>
            {
                var texts = new List<string>();
                var cellRows = new List<List<DataRow>>();
                var cellVals = new List<object>();
                for (int i = 0; i < rowFields.Count; i++) { texts.Add(rk == null ? (i == 0 ? Localization.PivotGridLocalizer.GetString(Localization.PivotGridStringId.GrandTotal) : "") : rowFields[i].ValueFormat.GetDisplayText(rk[i])); cellRows.Add(null); cellVals.Add(rk == null ? null : rk[i]); }
                object prev = null;
                foreach (var spec in colSpecs)
                {
                    var src = groups.Where(g => rowMatch(g.Key.Item1) && kc.Equals(g.Key.Item2, spec.Item1)).SelectMany(g => g.Value).ToList();
                    object v = src.Count == 0 ? null : Summarise(spec.Item2.SummaryType, src, spec.Item2.SourceColumn);
                    object shown = v;
                    var df = spec.Item2;
                    // Only the percent and variation display types change the shown value in this
                    // stub; any other SummaryDisplayType shows the plain summary. DevExpress also
                    // computes its rank and index display types.
                    if (df.SummaryDisplayType == PivotSummaryDisplayType.PercentOfRow || df.SummaryDisplayType == PivotSummaryDisplayType.PercentOfColumn || df.SummaryDisplayType == PivotSummaryDisplayType.PercentOfGrandTotal)
                    {
                        IEnumerable<DataRow> whole = df.SummaryDisplayType == PivotSummaryDisplayType.PercentOfRow ? groups.Where(g => rowMatch(g.Key.Item1)).SelectMany(g => g.Value)
                            : df.SummaryDisplayType == PivotSummaryDisplayType.PercentOfColumn ? groups.Where(g => kc.Equals(g.Key.Item2, spec.Item1)).SelectMany(g => g.Value) : list;
                        var tot = Num(Summarise(df.SummaryType, whole.ToList(), df.SourceColumn));
                        var n = Num(v);
                        shown = tot.HasValue && tot.Value != 0 && n.HasValue ? n.Value / tot.Value : null;
                    }
                    else if (df.SummaryDisplayType == PivotSummaryDisplayType.AbsoluteVariation || df.SummaryDisplayType == PivotSummaryDisplayType.PercentVariation)
                    {
                        var n = Num(v); var p = Num(prev);
                        shown = n.HasValue && p.HasValue ? (df.SummaryDisplayType == PivotSummaryDisplayType.AbsoluteVariation ? n.Value - p.Value : p.Value != 0 ? (n.Value - p.Value) / p.Value : null) : null;
                        prev = v;
                    }
                    bool percent = df.SummaryDisplayType == PivotSummaryDisplayType.PercentOfRow || df.SummaryDisplayType == PivotSummaryDisplayType.PercentOfColumn || df.SummaryDisplayType == PivotSummaryDisplayType.PercentOfGrandTotal || df.SummaryDisplayType == PivotSummaryDisplayType.PercentVariation;
                    texts.Add(shown == null ? "" : percent ? ((decimal)shown).ToString("P2") : df.CellFormat.GetDisplayText(shown));
                    cellRows.Add(src);
                    cellVals.Add(shown);
                }
                if (grandCols)
                    foreach (var df in dataFields)
                    {
                        var src = groups.Where(g => rowMatch(g.Key.Item1)).SelectMany(g => g.Value).ToList();
                        object v = src.Count == 0 ? null : Summarise(df.SummaryType, src, df.SourceColumn);
                        texts.Add(df.CellFormat.GetDisplayText(v));
                        cellRows.Add(src);
                        cellVals.Add(v);
                    }
                result.Rows.Add(texts);
                result.CellRows.Add(cellRows);
                result.CellValues.Add(cellVals);
            };
            // This stub adds one row per distinct row key and an optional grand-total row, with no
            // subtotal rows or columns for outer fields and no expand or collapse. DevExpress
            // shows automatic totals for each group when an area holds several fields, and lets
            // groups be collapsed.
            foreach (var rk in rowKeys) { var key = rk; addRow(key, k => kc.Equals(k, key)); }
            if (OptionsView.ShowColumnGrandTotals && rowFields.Count > 0 && (rowKeys.Count > 1 || OptionsView.ShowGrandTotalsForSingleValues)) addRow(null, k => true);
            Result = result;
            Show(result);
            filterStrip.Text = string.Join("   ", Fields.Items.Where(f => f.Visible && f.Area == PivotArea.FilterArea).OrderBy(f => f.AreaIndex).Select(f => "[" + f.Caption + "]"));
            filterStrip.Visible = filterStrip.Text.Length > 0;
        }

        private sealed class TupleComparer : IEqualityComparer<Tuple<object[], object[]>>
        {
            private readonly KeyComparer k;
            internal TupleComparer(KeyComparer k) { this.k = k; }
            public bool Equals(Tuple<object[], object[]> a, Tuple<object[], object[]> b) { return k.Equals(a.Item1, b.Item1) && k.Equals(a.Item2, b.Item2); }
            public int GetHashCode(Tuple<object[], object[]> t) { return k.GetHashCode(t.Item1) * 397 ^ k.GetHashCode(t.Item2); }
        }

        /// <summary>
        /// The result is drawn as a flat DataGridView with a single header row, where the values of
        /// several column fields are joined with " | " in one header text; DevExpress draws nested
        /// field-value headers for each column and row field level.
        /// </summary>
        private void Show(PivotResult r)
        {
            view.SuspendLayout();
            if (view.Columns.Count > 0) view.Rows.Clear();
            view.Columns.Clear();
            for (int i = 0; i < r.Headers.Count; i++)
            {
                var f = r.HeaderFields[i];
                var c = new DataGridViewTextBoxColumn { HeaderText = r.Headers[i], Width = Math.Max(40, f.Width), SortMode = DataGridViewColumnSortMode.NotSortable, ToolTipText = f.ToolTips.HeaderText ?? "" };
                if (i >= r.RowFieldCount) c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
                else c.DefaultCellStyle.BackColor = SystemColors.Control;
                view.Columns.Add(c);
            }
            if (view.Columns.Count > 0) foreach (var row in r.Rows) view.Rows.Add(row.Cast<object>().ToArray());
            view.ResumeLayout();
        }

        private void OnCellDoubleClick(int row, int col)
        {
            var r = Result;
            if (r == null || row < 0 || col < r.RowFieldCount || row >= r.CellRows.Count || col >= r.CellRows[row].Count) return;
            CellDoubleClick?.Invoke(this, new PivotCellEventArgs(this, r.HeaderFields[col], r.CellRows[row][col] ?? new List<DataRow>(), r.CellValues[row][col]));
        }

        // ---- export ----
        /// <summary>Header rows for the column fields' values (each passed through CustomExportFieldValue), then the table.</summary>
        internal List<List<string>> ExportRows()
        {
            var r = Result ?? new PivotResult();
            var outRows = new List<List<string>>();
            var colFields = Fields.Items.Where(f => f.Area == PivotArea.ColumnArea && f.Visible).OrderBy(f => f.AreaIndex).ToList();
            for (int level = 0; level < colFields.Count; level++)
            {
                var line = new List<string>();
                for (int i = 0; i < r.Headers.Count; i++)
                {
                    if (i < r.RowFieldCount) { line.Add(""); continue; }
                    var key = i - r.RowFieldCount < r.ColumnKeys.Count ? r.ColumnKeys[i - r.RowFieldCount] : null;
                    object v = key == null || level >= key.Count ? null : key[level];
                    var type = key == null ? PivotGridValueType.GrandTotal : PivotGridValueType.Value;
                    var brick = new DevExpress.XtraPrinting.TextBrick { Text = key == null ? (level == 0 ? Localization.PivotGridLocalizer.GetString(Localization.PivotGridStringId.GrandTotal) : "") : colFields[level].ValueFormat.GetDisplayText(v) };
                    CustomExportFieldValue?.Invoke(this, new CustomExportFieldValueEventArgs(colFields[level], type, v, brick));
                    line.Add(brick.Text);
                }
                outRows.Add(line);
            }
            var head = new List<string>();
            for (int i = 0; i < r.Headers.Count; i++) head.Add(i < r.RowFieldCount || colFields.Count == 0 ? r.Headers[i] : r.HeaderFields[i].Caption);
            outRows.Add(head);
            outRows.AddRange(r.Rows);
            return outRows;
        }

        public void ExportToXlsx(string filePath) { ExportToXlsx(filePath, new DevExpress.XtraPrinting.XlsxExportOptions()); }
        /// <summary>
        /// Only SheetName is taken from the options in this stub, and the sheet gets the plain text
        /// rows from ExportRows; DevExpress applies its other export settings and writes the pivot
        /// layout with its formatting.
        /// </summary>
        public void ExportToXlsx(string filePath, DevExpress.XtraPrinting.XlsxExportOptions options) { DevExpress.XtraPrinting.XlsxWriter.Write(filePath, options.SheetName, ExportRows()); }
    }
}

namespace DevExpress.XtraPivotGrid.Customization
{
    public enum CustomizationFormStyle { Simple = 0, Excel2007 }

    /// <summary>Moves fields between the hidden list and the filter, column, row and data areas.</summary>
    public class CustomizationForm : UserControl
    {
        private readonly PivotGridControl pivot;
        private readonly Dictionary<PivotArea, ListBox> areas = new Dictionary<PivotArea, ListBox>();
        private bool populating;

        internal CustomizationForm(PivotGridControl pivot)
        {
            this.pivot = pivot;
            ActiveListBox = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
            var table = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 1, RowCount = 6 };
            table.RowStyles.Add(new RowStyle(SizeType.Percent, 30));
            table.RowStyles.Add(new RowStyle(SizeType.AutoSize));
            foreach (var a in new[] { PivotArea.FilterArea, PivotArea.ColumnArea, PivotArea.RowArea, PivotArea.DataArea }) table.RowStyles.Add(new RowStyle(SizeType.Percent, 17.5f));
            table.Controls.Add(Group(Loc(Localization.PivotGridStringId.CustomizationFormHint), ActiveListBox), 0, 0);
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoSize = true };
            foreach (var a in new[] { PivotArea.FilterArea, PivotArea.ColumnArea, PivotArea.RowArea, PivotArea.DataArea })
            {
                var area = a;
                var b = new Button { Text = "→ " + AreaText(a), AutoSize = true };
                b.Click += (s, e) => MoveSelected(area);
                buttons.Controls.Add(b);
            }
            var hide = new Button { Text = "←", AutoSize = true };
            hide.Click += (s, e) => HideSelected();
            buttons.Controls.Add(hide);
            table.Controls.Add(buttons, 0, 1);
            int row = 2;
            foreach (var a in new[] { PivotArea.FilterArea, PivotArea.ColumnArea, PivotArea.RowArea, PivotArea.DataArea })
            {
                var lb = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
                lb.SelectedIndexChanged += (s, e) => { if (!populating && lb.SelectedIndex >= 0) foreach (var o in areas.Values) if (o != lb) o.ClearSelected(); };
                areas[a] = lb;
                table.Controls.Add(Group(AreaText(a), lb), 0, row++);
            }
            ActiveListBox.DoubleClick += (s, e) => MoveSelected(PivotArea.RowArea);
            Controls.Add(table);
        }

        public ListBox ActiveListBox { get; private set; }

        private static string Loc(Localization.PivotGridStringId id) { return Localization.PivotGridLocalizer.GetString(id); }
        private static string AreaText(PivotArea a)
        {
            switch (a)
            {
                case PivotArea.FilterArea: return Loc(Localization.PivotGridStringId.FilterArea);
                case PivotArea.ColumnArea: return Loc(Localization.PivotGridStringId.ColumnArea);
                case PivotArea.RowArea: return Loc(Localization.PivotGridStringId.RowArea);
                default: return Loc(Localization.PivotGridStringId.DataArea);
            }
        }
        private static Control Group(string text, Control inner) { var g = new GroupBox { Text = text, Dock = DockStyle.Fill }; g.Controls.Add(inner); return g; }

        /// <summary>Lists the hidden fields and the fields of each area.</summary>
        public void Populate()
        {
            populating = true;
            try
            {
                ActiveListBox.Items.Clear();
                foreach (var lb in areas.Values) lb.Items.Clear();
                foreach (var f in pivot.Fields.Items.Where(f => !f.Visible).OrderBy(f => f.Caption)) ActiveListBox.Items.Add(f);
                foreach (var f in pivot.Fields.Items.Where(f => f.Visible).OrderBy(f => f.AreaIndex)) areas[f.Area].Items.Add(f);
            }
            finally { populating = false; }
        }

        private void MoveSelected(PivotArea area)
        {
            var f = (ActiveListBox.SelectedItem ?? areas.Values.Select(l => l.SelectedItem).FirstOrDefault(x => x != null)) as PivotGridField;
            if (f == null || !pivot.OptionsCustomization.AllowDrag) return;
            f.Area = area;
            f.AreaIndex = pivot.Fields.Items.Count(x => x != f && x.Visible && x.Area == area);
            f.Visible = true;
            pivot.RefreshData();
        }

        private void HideSelected()
        {
            var f = areas.Values.Select(l => l.SelectedItem).FirstOrDefault(x => x != null) as PivotGridField;
            if (f == null || !pivot.OptionsCustomization.AllowDrag) return;
            f.Visible = false;
            pivot.RefreshData();
        }
    }
}

namespace DevExpress.XtraPivotGrid.Localization
{
    public enum PivotGridStringId
    {
        RowHeadersCustomization = 0, ColumnHeadersCustomization, FilterHeadersCustomization, DataHeadersCustomization,
        RowArea, ColumnArea, FilterArea, DataArea, GrandTotal, Total, CustomizationFormText, CustomizationFormHint,
        CustomizationFormDeferUpdates, CustomizationFormUpdateButton, PopupMenuRefreshData, PopupMenuHideField, PopupMenuHideFieldList,
        PopupMenuShowFieldList, PopupMenuFieldOrder, PopupMenuFieldMoveLeft, PopupMenuFieldMoveRight, PopupMenuFieldMoveToTop,
        PopupMenuFieldMoveToBottom, PopupMenuPrefilter
    }

    /// <summary>Texts of the pivot grid; an application sets its own localizer as Active.</summary>
    public class PivotGridLocalizer
    {
        private static PivotGridLocalizer active = new PivotGridLocalizer();
        public static PivotGridLocalizer Active { get { return active; } set { active = value ?? new PivotGridLocalizer(); } }
        public static string GetString(PivotGridStringId id) { return Active.GetLocalizedString(id) ?? id.ToString(); }
        public virtual string GetLocalizedString(PivotGridStringId id)
        {
            // Only eight ids have English texts in this stub; every other id returns its enum
            // name. DevExpress ships a default English text for each id.
            switch (id)
            {
                case PivotGridStringId.GrandTotal: return "Grand Total";
                case PivotGridStringId.Total: return "Total";
                case PivotGridStringId.RowArea: return "Row Area";
                case PivotGridStringId.ColumnArea: return "Column Area";
                case PivotGridStringId.FilterArea: return "Filter Area";
                case PivotGridStringId.DataArea: return "Data Area";
                case PivotGridStringId.CustomizationFormText: return "PivotGrid Field List";
                case PivotGridStringId.CustomizationFormHint: return "Hidden fields";
                default: return id.ToString();
            }
        }
        public virtual string Language { get { return "English"; } }
    }
}
