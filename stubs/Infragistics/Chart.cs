// Stand-in for Infragistics.UltraChart / Infragistics.Win.UltraWinChart (Infragistics NetAdvantage WinForms chart):
// the chart control draws its bound table as columns (one group per row, one column per numeric field) with
// System.Drawing; the appearance classes keep their settings and tell the chart to redraw. The two appearance classes
// of part 077 (ColumnLineChartAppearance, CompositeChartAppearance) build on the base types here.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Shared.Styles
{
    public enum ChartType { ColumnChart = 0, BarChart, LineChart, AreaChart, PieChart, StackColumnChart, StackBarChart, ColumnLineChart, Composite, ScatterChart }
    public enum LineDrawStyle { Solid = 0, Dash, Dot, DashDot }
    public enum LineCapStyle { NoAnchor = 0, Flat, Round, Square, ArrowAnchor, DiamondAnchor, RoundAnchor, SquareAnchor }
    public enum NullHandling { Zero = 0, DontPlot, InterpolateSimple }
    public enum ChartLayerType { ColumnChart = 0, LineChart, AreaChart, BarChart }
}

namespace Infragistics.UltraChart.Shared
{
    public class ChartSharedSettings { }
}

namespace Infragistics.UltraChart.Resources
{
    /// <summary>Description attribute whose text is a resource key of the chart library.</summary>
    [AttributeUsage(AttributeTargets.All)]
    public sealed class LocalizedDescriptionAttribute : DescriptionAttribute
    {
        /// <summary>
        /// In this stub the key itself becomes the description text. The Infragistics attribute
        /// shows the localized string that the key names in the library's resources.
        /// </summary>
        public LocalizedDescriptionAttribute(string key) : base(key) { }
    }

    /// <summary>Category attribute whose text is a resource key of the chart library.</summary>
    [AttributeUsage(AttributeTargets.All)]
    public sealed class LocalizedCategoryAttribute : CategoryAttribute
    {
        public LocalizedCategoryAttribute(string key) : base(key) { }
    }
}

namespace Infragistics.UltraChart.Shared.Serializers { public class ChartSerializer { } }
namespace Infragistics.UltraChart.Resources.Serializers { public class AppearanceSerializer { } }

namespace Infragistics.UltraChart.Resources
{
    /// <summary>The chart an appearance belongs to; it redraws when a setting changes.</summary>
    public interface IChartComponent
    {
        void InvalidateLayers();
    }
}

namespace Infragistics.UltraChart.Resources.Appearance
{
    /// <summary>Base of the appearance objects: remembers its chart, whether it was changed, and redraws the chart.</summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public abstract class ChartAppearanceBase
    {
        protected IChartComponent component;
        private bool noUpdate;
        private bool dirty;

        protected ChartAppearanceBase(IChartComponent component) { this.component = component; }

        public IChartComponent ChartComponent { get { return component; } }
        public virtual void SetComponent(IChartComponent component) { this.component = component; }
        public bool GetNoUpdate() { return noUpdate; }
        public void SetNoUpdate(bool value) { noUpdate = value; }
        public void SetDirty(bool value) { dirty = value; }
        public virtual bool ShouldSerialize() { return dirty; }

        /// <summary>Marks a change and redraws the chart unless updates are suppressed.</summary>
        protected void UpdateAll(bool layout, bool invalidate)
        {
            dirty = true;
            if (!noUpdate && invalidate && component != null) component.InvalidateLayers();
        }

        protected void Changed() { UpdateAll(false, true); }
    }

    public abstract class ChartTypeAppearance : ChartAppearanceBase
    {
        protected ChartTypeAppearance(IChartComponent component) : base(component) { }
    }

    public class ColumnChartAppearance : ChartTypeAppearance
    {
        private int columnSpacing, seriesSpacing = 1;
        private NullHandling nullHandling;
        public ColumnChartAppearance() : this(null) { }
        public ColumnChartAppearance(IChartComponent component) : base(component) { }
        public int ColumnSpacing { get { return columnSpacing; } set { columnSpacing = value; Changed(); } }
        public int SeriesSpacing { get { return seriesSpacing; } set { seriesSpacing = value; Changed(); } }
        public NullHandling NullHandling { get { return nullHandling; } set { nullHandling = value; Changed(); } }
        public void ResetColumnSpacing() { ColumnSpacing = 0; }
        public void ResetSeriesSpacing() { SeriesSpacing = 1; }
        public void ResetNullHandling() { NullHandling = NullHandling.Zero; }
    }

    public class LineChartAppearance : ChartTypeAppearance
    {
        private LineDrawStyle drawStyle;
        private LineCapStyle startStyle, endStyle;
        private bool midPointAnchors;
        private NullHandling nullHandling;
        private int thickness = 2;
        public LineChartAppearance() : this(null) { }
        public LineChartAppearance(IChartComponent component) : base(component) { }
        public LineDrawStyle DrawStyle { get { return drawStyle; } set { drawStyle = value; Changed(); } }
        public LineCapStyle StartStyle { get { return startStyle; } set { startStyle = value; Changed(); } }
        public LineCapStyle EndStyle { get { return endStyle; } set { endStyle = value; Changed(); } }
        public bool MidPointAnchors { get { return midPointAnchors; } set { midPointAnchors = value; Changed(); } }
        public NullHandling NullHandling { get { return nullHandling; } set { nullHandling = value; Changed(); } }
        public int Thickness { get { return thickness; } set { thickness = value; Changed(); } }
        public void ResetDrawStyle() { DrawStyle = LineDrawStyle.Solid; }
        public void ResetStartStyle() { StartStyle = LineCapStyle.NoAnchor; }
        public void ResetEndStyle() { EndStyle = LineCapStyle.NoAnchor; }
        public void ResetMidPointAnchors() { MidPointAnchors = false; }
        public void ResetNullHandling() { NullHandling = NullHandling.Zero; }
        public void ResetThickness() { Thickness = 2; }
    }

    /// <summary>Which rows and columns of the data a chart part draws.</summary>
    public class DataAppearance : ChartAppearanceBase
    {
        private int[] includeColumns = new int[0];
        public DataAppearance() : this(null) { }
        public DataAppearance(IChartComponent component) : base(component) { }
        public int[] IncludeColumns { get { return includeColumns; } set { includeColumns = value ?? new int[0]; Changed(); } }
        public bool SwapRowsAndColumns { get; set; }
    }

    /// <summary>A collection of chart parts that all point at the same chart.</summary>
    public class ChartPartCollection<T> : CollectionBase where T : class
    {
        private IChartComponent component;
        public ChartPartCollection(IChartComponent component) { this.component = component; }
        public void SetComponent(IChartComponent component)
        {
            this.component = component;
            foreach (var item in InnerList) { var a = item as ChartAppearanceBase; if (a != null) a.SetComponent(component); }
        }
        public T this[int index] { get { return (T)InnerList[index]; } }
        public int Add(T item) { var a = item as ChartAppearanceBase; if (a != null) a.SetComponent(component); return InnerList.Add(item); }
        public void Remove(T item) { InnerList.Remove(item); }
        protected override void OnClearComplete() { if (component != null) component.InvalidateLayers(); }
    }

    public class ChartLayerAppearance : ChartAppearanceBase
    {
        public ChartLayerAppearance() : base(null) { }
        public string Key { get; set; }
        public ChartLayerType ChartType { get; set; }
    }
    public class ChartArea : ChartAppearanceBase { public ChartArea() : base(null) { } public string Key { get; set; } }
    public class CompositeLegend : ChartAppearanceBase { public CompositeLegend() : base(null) { } }
    public class ChartLayerCollection : ChartPartCollection<ChartLayerAppearance> { public ChartLayerCollection(IChartComponent c) : base(c) { } }
    public class ChartAreaCollection : ChartPartCollection<ChartArea> { public ChartAreaCollection(IChartComponent c) : base(c) { } }
    public class CompositeLegendCollection : ChartPartCollection<CompositeLegend> { public CompositeLegendCollection(IChartComponent c) : base(c) { } }
}

namespace Infragistics.UltraChart.Data.Series
{
    public class NumericSeries : ChartAppearanceBase
    {
        public NumericSeries() : base(null) { }
        public string Label { get; set; }
        public object Data { get; set; }
    }

    public class SeriesCollection : ChartPartCollection<ChartAppearanceBase> { public SeriesCollection(IChartComponent c) : base(c) { } }
}

namespace Infragistics.Win.UltraWinChart
{
    /// <summary>The chart control: draws its data source's numeric columns as grouped columns, one group per row.</summary>
    public class UltraChart : Control, IChartComponent, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        private object dataSource;
        private ChartType chartType;

        public UltraChart()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            BackColor = Color.White;
            ColumnChart = new ColumnChartAppearance(this);
            LineChart = new LineChartAppearance(this);
            ColumnLineChart = new ColumnLineChartAppearance(this);
            CompositeChart = new CompositeChartAppearance(this);
        }

        /// <summary>
        /// Only a DataTable, DataView or DataSet source is drawn here, and any other source draws
        /// nothing. The Infragistics chart can also bind other list sources, such as arrays and
        /// IList collections.
        /// </summary>
        public object DataSource { get { return dataSource; } set { dataSource = value; Invalidate(); } }
        public string DataMember { get; set; }
        public ChartType ChartType { get { return chartType; } set { chartType = value; Invalidate(); } }
        public ColumnChartAppearance ColumnChart { get; private set; }
        public LineChartAppearance LineChart { get; private set; }
        public ColumnLineChartAppearance ColumnLineChart { get; private set; }
        public CompositeChartAppearance CompositeChart { get; private set; }
        /// <summary>
        /// The title is stored but never drawn in this stub. The Infragistics chart shows it above
        /// the plot.
        /// </summary>
        public string TitleTopText { get; set; }
        public void InvalidateLayers() { Invalidate(); }
        public void DataBind() { Invalidate(); }

        private DataTable Table
        {
            get
            {
                if (dataSource is DataTable t) return t;
                if (dataSource is DataView v) return v.ToTable();
                if (dataSource is DataSet ds && ds.Tables.Count > 0) return string.IsNullOrEmpty(DataMember) ? ds.Tables[0] : ds.Tables[DataMember];
                return null;
            }
        }

        /// <summary>
        /// This stub draws every ChartType as grouped columns, one group per row and one bar per
        /// numeric column. It reads none of the appearance settings (ColumnSpacing, Thickness,
        /// NullHandling and the rest), and DBNull always counts as zero. The Infragistics chart
        /// draws the type chosen in ChartType and applies those settings.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var t = Table;
            if (t == null || t.Rows.Count == 0) return;
            var numeric = new List<DataColumn>();
            DataColumn label = null;
            foreach (DataColumn c in t.Columns)
            {
                var ty = c.DataType;
                if (ty == typeof(int) || ty == typeof(long) || ty == typeof(short) || ty == typeof(decimal) || ty == typeof(double) || ty == typeof(float)) numeric.Add(c);
                else if (label == null) label = c;
            }
            if (numeric.Count == 0) return;
            double max = 0;
            foreach (DataRow r in t.Rows) foreach (var c in numeric) if (!(r[c] is DBNull)) max = Math.Max(max, Convert.ToDouble(r[c]));
            if (max <= 0) max = 1;
            var area = Rectangle.Inflate(ClientRectangle, -20, -20);
            area.Height -= Font.Height;
            float group = (float)area.Width / t.Rows.Count;
            float bar = Math.Max(1f, (group - 4) / numeric.Count);
            Color[] colors = { Color.SteelBlue, Color.IndianRed, Color.SeaGreen, Color.Goldenrod, Color.MediumPurple, Color.Gray };
            for (int i = 0; i < t.Rows.Count; i++)
            {
                var r = t.Rows[i];
                float x = area.Left + i * group + 2;
                for (int k = 0; k < numeric.Count; k++)
                {
                    double v = r[numeric[k]] is DBNull ? 0 : Convert.ToDouble(r[numeric[k]]);
                    float h = (float)(v / max * area.Height);
                    using (var b = new SolidBrush(colors[k % colors.Length])) e.Graphics.FillRectangle(b, x + k * bar, area.Bottom - h, bar - 1, h);
                }
                if (label != null) e.Graphics.DrawString(Convert.ToString(r[label]), Font, Brushes.Black, new RectangleF(area.Left + i * group, area.Bottom + 2, group, Font.Height));
            }
            e.Graphics.DrawLine(Pens.Black, area.Left, area.Bottom, area.Right, area.Bottom);
        }
    }
}
