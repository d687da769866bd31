// Stand-in for Infragistics.Win.UltraWinGrid (Infragistics NetAdvantage WinForms grid): the data side shared by
// UltraGrid, UltraCombo and UltraDropDown. Rows and columns are read from the bound list through WinForms data binding
// (BindingContext / CurrencyManager / PropertyDescriptor), so cell values read and write the bound DataTable/DataView.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>What a grid-like control (grid, combo, drop-down) offers its layout, rows and cells.</summary>
    internal interface IGridHost
    {
        UltraGridLayout Layout { get; }
        GridModel Model { get; }
        /// <summary>The WinForms grid that shows the rows, or null for a list-only control.</summary>
        DataGridView View { get; }
        UltraGridBase Owner { get; }
        void OnColumnChanged(UltraGridColumn column);
        void OnRowChanged(UltraGridRow row);
        /// <summary>The list was reloaded: every row is new.</summary>
        void OnListReset();
        bool FireBeforeCellUpdate(UltraGridCell cell, object newValue);
        void FireAfterCellUpdate(UltraGridCell cell);
    }

    /// <summary>The bound list and the row wrappers over its items.</summary>
    internal sealed class GridModel
    {
        private readonly IGridHost host;
        private object dataSource;
        private string dataMember = "";
        private IList list;
        private CurrencyManager manager;
        private readonly Dictionary<object, UltraGridRow> rowCache = new Dictionary<object, UltraGridRow>();
        private List<UltraGridRow> rows;
        internal int Version;

        internal GridModel(IGridHost host) { this.host = host; BindingContext = new BindingContext(); }

        internal BindingContext BindingContext { get; private set; }
        internal object DataSource { get { return dataSource; } }
        internal string DataMember { get { return dataMember; } }
        internal IList List { get { return list; } }
        internal CurrencyManager Manager { get { return manager; } }

        internal void SetDataSource(object ds, string dm)
        {
            if (list is IBindingList oldBl) oldBl.ListChanged -= OnListChanged;
            dataSource = ds;
            dataMember = dm ?? "";
            rowCache.Clear();
            rows = null;
            list = null;
            manager = null;
            if (ds != null)
            {
                manager = BindingContext[ds, dataMember] as CurrencyManager;
                list = manager != null ? manager.List : ListBindingHelper.GetList(ds, dataMember) as IList;
            }
            if (list is IBindingList bl) bl.ListChanged += OnListChanged;
            Version++;
        }

        internal PropertyDescriptorCollection ItemProperties
        {
            get
            {
                if (manager != null) return manager.GetItemProperties();
                if (dataSource == null) return new PropertyDescriptorCollection(new PropertyDescriptor[0]);
                return ListBindingHelper.GetListItemProperties(dataSource, dataMember, null);
            }
        }

        private void OnListChanged(object sender, ListChangedEventArgs e)
        {
            rows = null;
            Version++;
            if (e.ListChangedType == ListChangedType.Reset) { host.OnListReset(); return; }
            if (e.ListChangedType == ListChangedType.ItemChanged || e.ListChangedType == ListChangedType.ItemAdded)
            {
                if (list != null && e.NewIndex >= 0 && e.NewIndex < list.Count)
                {
                    var r = GetRowAt(e.NewIndex);
                    if (r != null) host.OnRowChanged(r);
                }
            }
        }

        internal static object KeyOf(object item)
        {
            var drv = item as DataRowView;
            return drv != null ? drv.Row : item;
        }

        internal List<UltraGridRow> Rows
        {
            get
            {
                if (rows == null)
                {
                    rows = new List<UltraGridRow>();
                    if (list != null)
                    {
                        // Only band 0 is filled with rows here, and always in the bound list's
                        // order, whereas the real UltraGrid also builds rows for child bands from
                        // relations and can show rows sorted or grouped.
                        var band = host.Layout.Bands[0];
                        var seen = new HashSet<object>();
                        for (int i = 0; i < list.Count; i++)
                        {
                            object item = list[i];
                            object key = KeyOf(item) ?? i;
                            UltraGridRow r;
                            if (!rowCache.TryGetValue(key, out r)) { r = new UltraGridRow(band, key); rowCache[key] = r; }
                            r.SetIndex(i);
                            rows.Add(r);
                            seen.Add(key);
                        }
                        if (rowCache.Count > seen.Count)
                        {
                            var gone = new List<object>();
                            foreach (var k in rowCache.Keys) if (!seen.Contains(k)) gone.Add(k);
                            foreach (var k in gone) rowCache.Remove(k);
                        }
                    }
                }
                return rows;
            }
        }

        internal UltraGridRow GetRowAt(int index)
        {
            var r = Rows;
            return index >= 0 && index < r.Count ? r[index] : null;
        }

        internal object ItemAt(int index) { return list != null && index >= 0 && index < list.Count ? list[index] : null; }

        /// <summary>Builds band 0's columns from the bound list's item properties, keeping columns already set up.</summary>
        internal void SyncColumns()
        {
            var band = host.Layout.Bands[0];
            var props = ItemProperties;
            var keep = new List<UltraGridColumn>();
            // Every item property becomes a band-0 column in this stub, including list-valued
            // relation properties, which the real UltraGrid turns into child bands instead.
            foreach (PropertyDescriptor pd in props)
            {
                var col = band.Columns.Find(pd.Name);
                if (col == null) col = new UltraGridColumn(pd.Name);
                col.Property = pd;
                col.IsBound = true;
                keep.Add(col);
            }
            foreach (UltraGridColumn c in band.Columns.ToArray()) if (!c.IsBound || c.Property == null) { if (!c.IsBound) keep.Add(c); }
            band.Columns.ResetTo(keep);
            for (int i = 0; i < band.Columns.Count; i++)
                if (band.Columns[i].Header.VisiblePositionSet == false) band.Columns[i].Header.SetVisiblePositionSilently(i);
        }
    }
}
