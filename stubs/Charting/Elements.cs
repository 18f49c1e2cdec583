// Stands in for System.Windows.Forms.DataVisualization.Charting (chart areas, axes, series, points, legends,
// strip lines, annotations), because Mono's implementation throws NotImplementedException.
// The elements keep what the program puts in them; Chart.cs paints them.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Linq;

namespace System.Windows.Forms.DataVisualization.Charting
{
    public abstract class ChartNamedElement
    {
        public string Name { get; set; } = "";
        internal Chart Owner;
    }

    public class ChartNamedElementCollection<T> : Collection<T> where T : ChartNamedElement
    {
        internal Chart Owner;
        internal ChartNamedElementCollection(Chart owner) { Owner = owner; }
        public T this[string name] => this.FirstOrDefault(e => e.Name == name)
            ?? throw new ArgumentException("No element named '" + name + "'.");
        protected override void InsertItem(int index, T item)
        {
            if (string.IsNullOrEmpty(item.Name)) item.Name = typeof(T).Name + (Count + 1);
            item.Owner = Owner; base.InsertItem(index, item); Owner?.Changed();
        }
        protected override void SetItem(int index, T item) { item.Owner = Owner; base.SetItem(index, item); Owner?.Changed(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Owner?.Changed(); }
        protected override void ClearItems() { base.ClearItems(); Owner?.Changed(); }
    }

    public class ChartAreaCollection : ChartNamedElementCollection<ChartArea> { internal ChartAreaCollection(Chart c) : base(c) { } }
    public class LegendCollection : ChartNamedElementCollection<Legend> { internal LegendCollection(Chart c) : base(c) { } }
    public class SeriesCollection : ChartNamedElementCollection<Series>
    {
        internal SeriesCollection(Chart c) : base(c) { }
        public Series Add(string name) { var s = new Series(name); Add(s); return s; }
    }

    public class ChartArea : ChartNamedElement
    {
        public Axis AxisX { get; } = new Axis(true);
        public Axis AxisY { get; } = new Axis(false);
        public Axis AxisX2 { get; } = new Axis(true);
        public Color BackColor { get; set; } = Color.Empty;
        public ChartArea3DStyle Area3DStyle { get; } = new ChartArea3DStyle();
        public Cursor CursorX { get; } = new Cursor();
        public Cursor CursorY { get; } = new Cursor();
    }

    /// <summary>
    /// Enable3D and the other 3D settings are only stored, and Paint.cs always draws a flat chart
    /// area, whereas the framework draws the area in 3D when Enable3D is true.
    /// </summary>
    public class ChartArea3DStyle
    {
        public bool Enable3D { get; set; }
        public int Inclination { get; set; } = 30;
        public LightStyle LightStyle { get; set; } = LightStyle.Realistic;
        public int WallWidth { get; set; } = 7;
        public int PointDepth { get; set; } = 100;
        public int PointGapDepth { get; set; } = 100;
    }

    /// <summary>
    /// These settings are only stored. The framework shows a cursor line that the user can move and
    /// lets the user select a range when they are enabled; this stub draws neither.
    /// </summary>
    public class Cursor
    {
        public bool IsUserEnabled { get; set; }
        public bool IsUserSelectionEnabled { get; set; }
        public double Interval { get; set; } = 1;
    }

    public class Axis
    {
        internal readonly bool IsX;
        internal Axis(bool isX) { IsX = isX; }
        public AxisEnabled Enabled { get; set; } = AxisEnabled.Auto;
        public double Minimum { get; set; } = double.NaN;
        public double Maximum { get; set; } = double.NaN;
        public double Interval { get; set; }
        public double Crossing { get; set; } = double.NaN;
        public bool IsStartedFromZero { get; set; } = true;
        public string Title { get; set; } = "";
        public Font TitleFont { get; set; } = new Font("Microsoft Sans Serif", 8);
        public Color LineColor { get; set; } = Color.Black;
        public ChartDashStyle LineDashStyle { get; set; } = ChartDashStyle.Solid;
        public bool IsLabelAutoFit { get; set; } = true;
        public int LabelAutoFitMaxFontSize { get; set; } = 10;
        public LabelAutoFitStyles LabelAutoFitStyle { get; set; }
        public LabelStyle LabelStyle { get; set; } = new LabelStyle();
        public Grid MajorGrid { get; } = new Grid(true);
        public Grid MinorGrid { get; } = new Grid(false);
        public TickMark MajorTickMark { get; } = new TickMark();
        public StripLinesCollection StripLines { get; } = new StripLinesCollection();
    }

    public class Grid
    {
        internal Grid(bool enabled) { Enabled = enabled; }
        public bool Enabled { get; set; }
        public Color LineColor { get; set; } = Color.Black;
        public double Interval { get; set; }
        public double IntervalOffset { get; set; }
        public DateTimeIntervalType IntervalType { get; set; }
        public DateTimeIntervalType IntervalOffsetType { get; set; }
    }

    public class TickMark : Grid { public TickMark() : base(true) { } }

    public class LabelStyle
    {
        public bool Enabled { get; set; } = true;
        public string Format { get; set; } = "";
        public Font Font { get; set; } = new Font("Microsoft Sans Serif", 8);
        public Color ForeColor { get; set; } = Color.Black;
        public int Angle { get; set; }
        public double Interval { get; set; }
        public DateTimeIntervalType IntervalType { get; set; }
        public bool IsEndLabelVisible { get; set; } = true;
    }

    public class StripLinesCollection : Collection<StripLine> { }

    public class StripLine
    {
        public double Interval { get; set; }
        public double IntervalOffset { get; set; }
        public DateTimeIntervalType IntervalType { get; set; }
        public double StripWidth { get; set; }
        public DateTimeIntervalType StripWidthType { get; set; }
        public Color BackColor { get; set; } = Color.Empty;
        public Color ForeColor { get; set; } = Color.Black;
        public Font Font { get; set; } = new Font("Microsoft Sans Serif", 8);
        public string Text { get; set; } = "";
        public StringAlignment TextAlignment { get; set; } = StringAlignment.Far;
        public TextOrientation TextOrientation { get; set; }
    }

    public class ElementPosition
    {
        public ElementPosition() { }
        public ElementPosition(float x, float y, float width, float height) { X = x; Y = y; Width = width; Height = height; Auto = false; }
        public bool Auto { get; set; } = true;
        public float X { get; set; }
        public float Y { get; set; }
        public float Width { get; set; }
        public float Height { get; set; }
    }

    /// <summary>
    /// Paint.cs reads only Name, Enabled, Docking, Position, BackColor, ForeColor and Font, and
    /// lays the legend out against the whole chart. So DockedToChartArea, IsDockedInsideChartArea,
    /// IsTextAutoFit and TableStyle have no effect here, unlike in the framework.
    /// </summary>
    public class Legend : ChartNamedElement
    {
        public Legend() { }
        public Legend(string name) { Name = name; }
        public bool Enabled { get; set; } = true;
        public Docking Docking { get; set; } = Docking.Right;
        public string DockedToChartArea { get; set; } = "NotSet";
        public bool IsDockedInsideChartArea { get; set; } = true;
        public ElementPosition Position { get; set; } = new ElementPosition();
        public Color BackColor { get; set; } = Color.Empty;
        public Color ForeColor { get; set; } = Color.Black;
        public Font Font { get; set; } = new Font("Microsoft Sans Serif", 8);
        public bool IsTextAutoFit { get; set; } = true;
        public LegendTableStyle TableStyle { get; set; }
    }

    /// <summary>
    /// These settings are kept but never read, so labels are not moved apart or given callouts; the
    /// framework's smart labels shift overlapping labels when enabled.
    /// </summary>
    public class SmartLabelStyle
    {
        public bool Enabled { get; set; } = true;
        public LabelCalloutStyle CalloutStyle { get; set; }
        public Color CalloutLineColor { get; set; } = Color.Black;
        public LabelOutsidePlotAreaStyle AllowOutsidePlotArea { get; set; }
    }

    // What series and points share: a point's value falls back to its series' until set.
    public class DataPointCustomProperties : ChartNamedElement
    {
        internal static readonly Font DefaultFont = new Font("Microsoft Sans Serif", 8);
        internal DataPointCustomProperties parent;
        readonly Dictionary<string, object> own = new Dictionary<string, object>();
        T Get<T>(string key, T dflt) => own.TryGetValue(key, out var v) ? (T)v : parent != null ? parent.Get(key, dflt) : dflt;
        void Set(string key, object v) { own[key] = v; }
        readonly Dictionary<string, string> custom = new Dictionary<string, string>();
        public string this[string name]
        {
            get => custom.TryGetValue(name, out var v) ? v : parent?[name];
            set => custom[name] = value;
        }
        public Color Color { get => Get("Color", Color.Empty); set => Set("Color", value); }
        public Color BorderColor { get => Get("BorderColor", Color.Empty); set => Set("BorderColor", value); }
        public int BorderWidth { get => Get("BorderWidth", 1); set => Set("BorderWidth", value); }
        public ChartDashStyle BorderDashStyle { get => Get("BorderDashStyle", ChartDashStyle.Solid); set => Set("BorderDashStyle", value); }
        public MarkerStyle MarkerStyle { get => Get("MarkerStyle", MarkerStyle.None); set => Set("MarkerStyle", value); }
        public int MarkerSize { get => Get("MarkerSize", 5); set => Set("MarkerSize", value); }
        public Color MarkerColor { get => Get("MarkerColor", Color.Empty); set => Set("MarkerColor", value); }
        public Color MarkerBorderColor { get => Get("MarkerBorderColor", Color.Empty); set => Set("MarkerBorderColor", value); }
        public int MarkerBorderWidth { get => Get("MarkerBorderWidth", 1); set => Set("MarkerBorderWidth", value); }
        public string Label { get => Get("Label", ""); set => Set("Label", value); }
        public string LabelFormat { get => Get("LabelFormat", ""); set => Set("LabelFormat", value); }
        public Color LabelForeColor { get => Get("LabelForeColor", Color.Black); set => Set("LabelForeColor", value); }
        public Color LabelBackColor { get => Get("LabelBackColor", Color.Empty); set => Set("LabelBackColor", value); }
        public Color LabelBorderColor { get => Get("LabelBorderColor", Color.Empty); set => Set("LabelBorderColor", value); }
        public int LabelBorderWidth { get => Get("LabelBorderWidth", 1); set => Set("LabelBorderWidth", value); }
        public bool IsValueShownAsLabel { get => Get("IsValueShownAsLabel", false); set => Set("IsValueShownAsLabel", value); }
        public string ToolTip { get => Get("ToolTip", ""); set => Set("ToolTip", value); }
        public string LegendText { get => Get("LegendText", ""); set => Set("LegendText", value); }
        public string AxisLabel { get => Get("AxisLabel", ""); set => Set("AxisLabel", value); }
        public bool IsVisibleInLegend { get => Get("IsVisibleInLegend", true); set => Set("IsVisibleInLegend", value); }
        public Font Font { get => Get("Font", DefaultFont); set => Set("Font", value); }
        public GradientStyle BackGradientStyle { get => Get("BackGradientStyle", GradientStyle.None); set => Set("BackGradientStyle", value); }
        public Color BackSecondaryColor { get => Get("BackSecondaryColor", Color.Empty); set => Set("BackSecondaryColor", value); }
    }

    public class Series : DataPointCustomProperties
    {
        public Series() { Points = new DataPointCollection(this); }
        public Series(string name) : this() { Name = name; }
        public SeriesChartType ChartType { get; set; } = SeriesChartType.Column;
        public string ChartArea { get; set; } = "";
        public string Legend { get; set; } = "";
        public ChartColorPalette Palette { get; set; }
        public ChartValueType XValueType { get; set; }
        public bool IsXValueIndexed { get; set; }
        public SmartLabelStyle SmartLabelStyle { get; set; } = new SmartLabelStyle();
        public DataPointCollection Points { get; }
        public void Sort(PointSortOrder order)
        {
            var sorted = order == PointSortOrder.Ascending ? Points.OrderBy(p => p.YValues[0]).ToList() : Points.OrderByDescending(p => p.YValues[0]).ToList();
            Points.Clear();
            foreach (var p in sorted) Points.Add(p);
        }
    }

    public class DataPoint : DataPointCustomProperties
    {
        public double XValue { get; set; }
        public double[] YValues { get; set; } = { 0 };
    }

    public class DataPointCollection : Collection<DataPoint>
    {
        readonly Series series;
        internal DataPointCollection(Series s) { series = s; }
        /// <summary>
        /// Only adding and clearing repaint the chart, and only an added point is linked to this
        /// series for inherited values. A point set by index gets no such link, and neither setting
        /// nor removing a point repaints, whereas the framework's collection repaints on every
        /// change.
        /// </summary>
        protected override void InsertItem(int index, DataPoint item) { item.parent = series; base.InsertItem(index, item); series.Owner?.Changed(); }
        protected override void ClearItems() { base.ClearItems(); series.Owner?.Changed(); }
        static double Num(object o) => o is DateTime d ? d.ToOADate() : o == null || o is DBNull ? 0 : Convert.ToDouble(o);

        // A text X becomes the point's axis label (X value 0), a date its OLE date, as in the framework.
        public int AddXY(object xValue, params object[] yValue)
        {
            var p = new DataPoint { YValues = yValue.Select(Num).ToArray() };
            if (xValue is string s) p.AxisLabel = s; else p.XValue = Num(xValue);
            Add(p); return Count - 1;
        }
    }

    public class TextAnnotation
    {
        public bool AllowMoving { get; set; }
        public Font Font { get; set; } = new Font("Microsoft Sans Serif", 8);
        public string Text { get; set; } = "";
        public bool Visible { get; set; } = true;
        public double X { get; set; } = double.NaN;
        public double Y { get; set; } = double.NaN;
    }

    /// <summary>
    /// This holds TextAnnotation only, where the framework's collection takes any kind of
    /// Annotation, such as line, rectangle or callout annotations.
    /// </summary>
    public class AnnotationCollection : Collection<TextAnnotation> { }

    public class HitTestResult
    {
        public ChartElementType ChartElementType { get; internal set; }
        public Series Series { get; internal set; }
        public int PointIndex { get; internal set; } = -1;
    }

    public class ToolTipEventArgs : EventArgs
    {
        public ToolTipEventArgs(int x, int y, string text, HitTestResult result) { X = x; Y = y; Text = text; HitTestResult = result; }
        public int X { get; }
        public int Y { get; }
        public string Text { get; set; }
        public HitTestResult HitTestResult { get; }
    }
}
