// Stands in for System.Windows.Forms.DataVisualization.Charting.Chart, because Mono's implementation throws
// NotImplementedException. A control that paints its series plainly and answers HitTest from what it painted.
using System;
using System.ComponentModel;
using System.Drawing;

namespace System.Windows.Forms.DataVisualization.Charting
{
    public partial class Chart : Control, ISupportInitialize
    {
        public Chart()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint
                | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
            ChartAreas = new ChartAreaCollection(this);
            Series = new SeriesCollection(this);
            Legends = new LegendCollection(this);
            Printing = new PrintingManager(this);
            BackColor = Color.White;
        }

        public ChartAreaCollection ChartAreas { get; }
        public SeriesCollection Series { get; }
        public LegendCollection Legends { get; }
        public AnnotationCollection Annotations { get; } = new AnnotationCollection();
        public PrintingManager Printing { get; }
        public ChartColorPalette Palette { get; set; } = ChartColorPalette.BrightPastel;
        public Color BorderlineColor { get; set; } = Color.Empty;
        public ChartDashStyle BorderlineDashStyle { get; set; } = ChartDashStyle.NotSet;
        public Color BackSecondaryColor { get; set; } = Color.Empty;
        public GradientStyle BackGradientStyle { get; set; }
        public AntiAliasingStyles AntiAliasing { get; set; } = AntiAliasingStyles.All;
        public TextAntiAliasingQuality TextAntiAliasingQuality { get; set; }

        public event EventHandler<ToolTipEventArgs> GetToolTipText;

        public void BeginInit() { }
        public void EndInit() { Invalidate(); }
    }

    /// <summary>
    /// Only PrintPaint is provided here; the framework's PrintingManager can also print, preview
    /// and set up pages through Print, PrintPreview and PageSetup.
    /// </summary>
    public class PrintingManager
    {
        readonly Chart chart;
        internal PrintingManager(Chart c) { chart = c; }
        // Draws the chart's picture into the given rectangle of a page (or any Graphics).
        public void PrintPaint(Graphics graphics, Rectangle position) => chart.Render(graphics, position, null);
    }
}
