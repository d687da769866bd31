// Stand-in for the DataDynamics ActiveReports 3 chart (ActiveReports.Chart.dll): ChartControl and the DataDynamics.ActiveReports.Chart
// types the designers create. Style objects are plain holders; on a page a chart shows its visible titles and, per series,
// its name and the points "x: y".
using System;
using System.Collections;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Text;

namespace DataDynamics.ActiveReports
{
    public class ChartControl : ARControl
    {
        public bool AutoRefresh { get; set; }
        public Chart.BackdropItem Backdrop { get; set; }
        public Chart.Border ChartBorder { get; set; }
        public Chart.ChartAreaCollection ChartAreas { get; } = new Chart.ChartAreaCollection();
        public Chart.LegendCollection Legends { get; } = new Chart.LegendCollection();
        public Chart.TitleCollection Titles { get; } = new Chart.TitleCollection();
        public Chart.SeriesCollection Series { get; } = new Chart.SeriesCollection();
        public Chart.UIOptions UIOptions { get; set; }

        internal override string PageText
        {
            get
            {
                var sb = new StringBuilder();
                foreach (Chart.Title t in Titles) if (t.Visible && !string.IsNullOrEmpty(t.Text)) sb.AppendLine(t.Text);
                foreach (Chart.Series s in Series)
                {
                    sb.AppendLine(s.Name);
                    foreach (Chart.DataPoint p in s.Points)
                        sb.AppendLine(Convert.ToString(p.XValue, CultureInfo.CurrentCulture) + ": " + (p.YValues == null ? string.Empty : p.YValues.ToString()));
                }
                return sb.ToString().TrimEnd();
            }
        }
    }
}

namespace DataDynamics.ActiveReports.Chart.Graphics
{
    public enum AntiAliasMode { None = 0, Graphics = 1, Text = 2, All = 3 }
    public enum BackdropStyle { Solid = 0, Gradient = 1, Pattern = 2, Picture = 3, Transparent = 4 }
    public enum GradientType { Horizontal = 0, Vertical = 1, DiagonalUp = 2, DiagonalDown = 3, FromCenter = 4, FromCorner = 5 }
    public enum PicturePutStyle { Stretched = 0, Tiled = 1, Centered = 2, Normal = 3 }
    public enum LineStyle { None = 0, Solid = 1, Dash = 2, Dot = 3, DashDot = 4, DashDotDot = 5 }

    public class Line
    {
        public Line() : this(Color.Black, 1, LineStyle.Solid) { }
        public Line(Color color) : this(color, 1, LineStyle.Solid) { }
        public Line(Color color, int weight) : this(color, weight, LineStyle.Solid) { }
        public Line(Color color, LineStyle style) : this(color, 1, style) { }
        public Line(Color color, int weight, LineStyle style) { Color = color; Weight = weight; Style = style; }
        public Color Color { get; set; }
        public int Weight { get; set; }
        public LineStyle Style { get; set; }
    }

    public class Backdrop
    {
        public Backdrop() { }
        public Backdrop(Color color) { Color = color; Style = BackdropStyle.Solid; }
        public Backdrop(Color color, byte alpha) { Color = Color.FromArgb(alpha, color); Style = BackdropStyle.Solid; }
        public Backdrop(BackdropStyle style, Color color, Color color2, GradientType gradient, HatchStyle pattern, string picture, PicturePutStyle putStyle)
        {
            Style = style; Color = color; Color2 = color2; Gradient = gradient; Pattern = pattern; Picture = picture; PicturePutStyle = putStyle;
        }
        public BackdropStyle Style { get; set; }
        public Color Color { get; set; }
        public Color Color2 { get; set; }
        public GradientType Gradient { get; set; }
        public HatchStyle Pattern { get; set; }
        public string Picture { get; set; }
        public PicturePutStyle PicturePutStyle { get; set; }
    }

    public struct Point3d
    {
        public Point3d(float x, float y, float z) { X = x; Y = y; Z = z; }
        public float X { get; set; }
        public float Y { get; set; }
        public float Z { get; set; }
    }
}

namespace DataDynamics.ActiveReports.Chart
{
    using DataDynamics.ActiveReports.Chart.Graphics;

    public enum Alignment { Near = 0, Center = 1, Far = 2, TopLeft = 3, Top = 4, TopRight = 5, Left = 6, Right = 7, BottomLeft = 8, Bottom = 9, BottomRight = 10 }
    public enum AxisType { Numerical = 0, Categorical = 1, Logarithmic = 2 }
    public enum DockType { Top = 0, Bottom = 1, Left = 2, Right = 3 }
    public enum LightType { Ambient = 0, InfiniteDirectional = 1, Point = 2 }
    [Flags] public enum UIOptions { None = 0, ForceHitTesting = 1, UseNonClientArea = 2 }
    /// <summary>The chart types by number; the reports pick them by number.</summary>
    public enum ChartType { Area = 0, Bar2D = 1, Line = 25 }

    public class BackdropItem : Backdrop
    {
        public BackdropItem() { }
        public BackdropItem(Color color) : base(color) { }
        public BackdropItem(Color color, byte alpha) : base(color, alpha) { }
        public BackdropItem(BackdropStyle style, Color color, Color color2, GradientType gradient, HatchStyle pattern, string picture, PicturePutStyle putStyle)
            : base(style, color, color2, gradient, pattern, picture, putStyle) { }
    }

    public class Border
    {
        public Border(Line line, int shadow, Color shadowColor) { Line = line; Shadow = shadow; ShadowColor = shadowColor; }
        public Line Line { get; set; }
        public int Shadow { get; set; }
        public Color ShadowColor { get; set; }
    }

    public class FontInfo
    {
        public FontInfo(Color color, Font font) : this(color, font, 0f) { }
        public FontInfo(Color color, Font font, float angle) { Color = color; Font = font; Angle = angle; }
        public Color Color { get; set; }
        public Font Font { get; set; }
        public float Angle { get; set; }
    }

    public class Tick
    {
        public Tick() { }
        public Tick(Line gridLine, Line tickLine, double step, float length, bool visible)
        { GridLine = gridLine; TickLine = tickLine; Step = step; Length = length; Visible = visible; }
        public Line GridLine { get; set; }
        public Line TickLine { get; set; }
        public double Step { get; set; }
        public float Length { get; set; }
        public bool Visible { get; set; }
    }

    public class GridLayout
    {
        public GridLayout(int rows, int columns) { Rows = rows; Columns = columns; }
        public int Rows { get; set; }
        public int Columns { get; set; }
    }

    public class Light
    {
        public Light(Point3d source, LightType type, float ambient) { Source = source; Type = type; Ambient = ambient; }
        public Point3d Source { get; set; }
        public LightType Type { get; set; }
        public float Ambient { get; set; }
    }

    public class AxisBase
    {
        public string Name { get; set; }
        public AxisType AxisType { get; set; }
        public FontInfo LabelFont { get; set; }
        public FontInfo TitleFont { get; set; }
        public Tick MajorTick { get; set; } = new Tick();
        public Tick MinorTick { get; set; } = new Tick();
        public bool LabelsVisible { get; set; } = true;
        public Line Line { get; set; }
        public double Position { get; set; }
        public bool Visible { get; set; } = true;
        public string Title { get; set; }
        public int LabelsGap { get; set; }
        public int TickOffset { get; set; }
        public bool SmartLabels { get; set; } = true;
        public double Min { get; set; }
        public double Max { get; set; }
    }

    /// <summary>An axis; a chart area's first five are AxisX, AxisY, AxisZ, AxisX2, AxisY2 when unnamed.</summary>
    public class Axis : AxisBase { }

    public class AxisCollection : CollectionBase
    {
        private static readonly string[] DefaultNames = { "AxisX", "AxisY", "AxisZ", "AxisX2", "AxisY2" };
        public AxisBase this[int index] => (AxisBase)List[index];
        public AxisBase this[string name]
        {
            get { foreach (AxisBase a in List) if (string.Equals(a.Name, name, StringComparison.OrdinalIgnoreCase)) return a; return null; }
        }
        public int Add(AxisBase axis) { if (string.IsNullOrEmpty(axis.Name) && List.Count < DefaultNames.Length) axis.Name = DefaultNames[List.Count]; return List.Add(axis); }
        public void AddRange(AxisBase[] axes) { foreach (AxisBase a in axes) Add(a); }
    }

    public class ChartArea
    {
        public string Name { get; set; }
        public AntiAliasMode AntiAliasMode { get; set; }
        public AxisCollection Axes { get; } = new AxisCollection();
        public BackdropItem Backdrop { get; set; }
        public Border Border { get; set; }
        public Light Light { get; set; }
    }

    public class Title
    {
        public string Name { get; set; }
        public string Text { get; set; }
        public bool Visible { get; set; } = true;
        public Border Border { get; set; }
        public object DockArea { get; set; }
        public DockType Docking { get; set; }
        public FontInfo Font { get; set; }
        public Backdrop Backdrop { get; set; }
        public Alignment Alignment { get; set; }
    }

    public class Legend
    {
        public string Name { get; set; }
        public Alignment Alignment { get; set; }
        public BackdropItem Backdrop { get; set; }
        public Border Border { get; set; }
        public object DockArea { get; set; }
        public Title Footer { get; set; }
        public Title Header { get; set; }
        public GridLayout GridLayout { get; set; }
        public FontInfo LabelsFont { get; set; }
        public int MarginX { get; set; }
        public int MarginY { get; set; }
        public bool Visible { get; set; } = true;
    }

    public class DoubleArray
    {
        private readonly double[] _values;
        public DoubleArray(params double[] values) { _values = values ?? new double[0]; }
        public DoubleArray(string values)
        {
            string[] parts = (values ?? string.Empty).Split(new[] { ',', ';' }, StringSplitOptions.RemoveEmptyEntries);
            _values = new double[parts.Length];
            for (int i = 0; i < parts.Length; i++) _values[i] = double.Parse(parts[i], CultureInfo.CurrentCulture);
        }
        public double this[int index] => _values[index];
        public int Count => _values.Length;
        public override string ToString()
        {
            var s = new string[_values.Length];
            for (int i = 0; i < s.Length; i++) s[i] = _values[i].ToString(CultureInfo.CurrentCulture);
            return string.Join(";", s);
        }
    }

    public class DataPoint
    {
        public object XValue { get; set; }
        public DoubleArray YValues { get; set; }
        public string LegendText { get; set; }
        public Backdrop Backdrop { get; set; }
    }

    public class Series
    {
        public string Name { get; set; }
        public ChartType Type { get; set; }
        public Legend Legend { get; set; }
        public AxisBase AxisX { get; set; }
        public AxisBase AxisY { get; set; }
        public DataPointCollection Points { get; } = new DataPointCollection();
    }

    public class DataPointCollection : CollectionBase
    {
        public DataPoint this[int index] => (DataPoint)List[index];
        public int Add(DataPoint point) { return List.Add(point); }
    }

    public class SeriesCollection : CollectionBase
    {
        public Series this[int index] => (Series)List[index];
        public int Add(Series series) { return List.Add(series); }
    }

    public class ChartAreaCollection : CollectionBase
    {
        public ChartArea this[int index] => (ChartArea)List[index];
        public int Add(ChartArea area) { return List.Add(area); }
        public void AddRange(ChartArea[] areas) { foreach (ChartArea a in areas) Add(a); }
    }

    public class LegendCollection : CollectionBase
    {
        public Legend this[int index] => (Legend)List[index];
        public int Add(Legend legend) { return List.Add(legend); }
        public void AddRange(Legend[] legends) { foreach (Legend l in legends) Add(l); }
    }

    public class TitleCollection : CollectionBase
    {
        public Title this[int index] => (Title)List[index];
        public int Add(Title title) { return List.Add(title); }
        public void AddRange(Title[] titles) { foreach (Title t in titles) Add(t); }
    }
}
