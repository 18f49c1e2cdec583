// Stands in for System.Windows.Forms.DataVisualization.Charting (the chart's drawing, hit testing and tooltips),
// because Mono's implementation throws NotImplementedException. Plain drawing: lines, points, columns, bars,
// stacked areas (100%), pie/doughnut slices, legends and axes; HitTest answers from the shapes last painted.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Linq;

namespace System.Windows.Forms.DataVisualization.Charting
{
    public partial class Chart
    {
        internal class Hit { public GraphicsPath Path; public RectangleF Rect; public Series Series; public int Index; }
        List<Hit> lastHits;
        ToolTip tip; string tipText = ""; string hoverKey = "";

        static readonly Color[] BrightPastelColors = { Color.FromArgb(65, 140, 240), Color.FromArgb(252, 180, 65), Color.FromArgb(224, 64, 10),
            Color.FromArgb(5, 100, 146), Color.FromArgb(191, 191, 191), Color.FromArgb(26, 59, 105), Color.FromArgb(255, 227, 130),
            Color.FromArgb(18, 156, 221), Color.FromArgb(202, 107, 75), Color.FromArgb(0, 92, 219), Color.FromArgb(243, 210, 136),
            Color.FromArgb(80, 99, 129), Color.FromArgb(241, 185, 168), Color.FromArgb(224, 131, 10), Color.FromArgb(120, 147, 190) };
        static readonly Color[] PastelColors = { Color.SkyBlue, Color.LimeGreen, Color.MediumOrchid, Color.LightCoral, Color.SteelBlue,
            Color.YellowGreen, Color.Turquoise, Color.HotPink, Color.Khaki, Color.Tan, Color.DarkSeaGreen, Color.CornflowerBlue,
            Color.Plum, Color.CadetBlue, Color.PeachPuff, Color.LightSalmon };

        internal void Changed() { lastHits = null; Invalidate(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var hits = new List<Hit>();
            Render(e.Graphics, ClientRectangle, hits);
            lastHits = hits;
        }

        protected override void OnResize(EventArgs e) { lastHits = null; base.OnResize(e); }

        // The series and point painted under (x, y); a chart not painted yet is laid out first.
        public HitTestResult HitTest(int x, int y)
        {
            if (lastHits == null)
                using (var bmp = new Bitmap(Math.Max(1, Width), Math.Max(1, Height)))
                using (var g = Graphics.FromImage(bmp)) { var h = new List<Hit>(); Render(g, ClientRectangle, h); lastHits = h; }
            for (int i = lastHits.Count - 1; i >= 0; i--)
            {
                var h = lastHits[i];
                if (h.Path != null ? h.Path.IsVisible(x, y) : h.Rect.Contains(x, y))
                    return new HitTestResult { ChartElementType = ChartElementType.DataPoint, Series = h.Series, PointIndex = h.Index };
            }
            return new HitTestResult();
        }

        protected override void OnMouseDown(MouseEventArgs e) { base.OnMouseDown(e); Invalidate(); }
        protected override void OnMouseClick(MouseEventArgs e) { base.OnMouseClick(e); Invalidate(); }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            var h = HitTest(e.X, e.Y);
            string key = h.Series == null ? "" : h.Series.Name + "/" + h.PointIndex;
            if (key != hoverKey) { hoverKey = key; Invalidate(); }
            // The point's ToolTip text is shown as written. Keywords such as #VALY, which the
            // framework replaces with the point's values, stay literal here.
            var args = new ToolTipEventArgs(e.X, e.Y, h.Series != null && h.PointIndex < h.Series.Points.Count ? h.Series.Points[h.PointIndex].ToolTip : "", h);
            GetToolTipText?.Invoke(this, args);
            if ((args.Text ?? "") != tipText)
            {
                tipText = args.Text ?? "";
                if (tip == null) tip = new ToolTip();
                if (tipText == "") tip.Hide(this); else tip.Show(tipText, this, e.X + 12, e.Y + 18);
            }
        }

        // ---- drawing ----

        internal void Render(Graphics g, Rectangle b, List<Hit> hits)
        {
            var state = g.Save();
            g.SetClip(b);
            // Only the Graphics flag is applied; neither the Text flag nor TextAntiAliasingQuality
            // is read, whereas the framework uses them for the chart's text.
            g.SmoothingMode = (AntiAliasing & AntiAliasingStyles.Graphics) != 0 ? SmoothingMode.AntiAlias : SmoothingMode.None;
            if (BackColor.A > 0 || !BackSecondaryColor.IsEmpty)
                using (var br = MakeBrush(b, BackColor, BackGradientStyle, BackSecondaryColor)) g.FillRectangle(br, b);
            if (BorderlineDashStyle != ChartDashStyle.NotSet && !BorderlineColor.IsEmpty)
                using (var pen = new Pen(BorderlineColor)) g.DrawRectangle(pen, b.X, b.Y, b.Width - 1, b.Height - 1);

            var rest = RectangleF.Inflate(b, -5, -5);
            foreach (var lg in Legends.Where(l => l.Enabled)) rest = DrawLegend(g, b, rest, lg);

            var areas = ChartAreas.ToList();
            for (int a = 0; a < areas.Count; a++)
            {
                var area = areas[a];
                var r = new RectangleF(rest.X, rest.Y + a * rest.Height / areas.Count, rest.Width, rest.Height / areas.Count);
                if (area.BackColor.A > 0) using (var br = new SolidBrush(area.BackColor)) g.FillRectangle(br, r);
                var ss = Series.Where(s => AreaOf(s) == area && s.Points.Count > 0).ToList();
                if (ss.Count == 0) continue;
                var pie = ss.FirstOrDefault(s => s.ChartType == SeriesChartType.Doughnut);
                if (pie != null) DrawPie(g, r, pie, hits); else DrawXY(g, r, area, ss, hits);
            }

            foreach (var an in Annotations.Where(t => t.Visible))
                g.DrawString(an.Text, an.Font, Brushes.Black, b.X + (float)(double.IsNaN(an.X) ? 0 : an.X) * b.Width / 100f,
                        b.Y + (float)(double.IsNaN(an.Y) ? 0 : an.Y) * b.Height / 100f);
            g.Restore(state);
        }

        ChartArea AreaOf(Series s) => ChartAreas.FirstOrDefault(a => a.Name == s.ChartArea) ?? ChartAreas.FirstOrDefault();
        Legend LegendOf(Series s) => Legends.FirstOrDefault(l => l.Name == s.Legend) ?? (s.Legend == "" ? Legends.FirstOrDefault() : null);

        Color[] PaletteColors(ChartColorPalette p) => p == ChartColorPalette.Pastel ? PastelColors : BrightPastelColors;
        Color SeriesColor(Series s) => !s.Color.IsEmpty ? s.Color : PaletteColors(Palette)[Series.IndexOf(s) % BrightPastelColors.Length];
        Color PointColor(Series s, int i)
        {
            var p = s.Points[i];
            if (!p.Color.IsEmpty) return p.Color;
            if (s.ChartType != SeriesChartType.Doughnut) return SeriesColor(s);
            var pal = PaletteColors(s.Palette != ChartColorPalette.None ? s.Palette : Palette);
            return pal[i % pal.Length];
        }

        static Brush MakeBrush(RectangleF r, Color c, GradientStyle gs, Color c2)
        {
            if (gs == GradientStyle.None || c2.IsEmpty || r.Width < 1 || r.Height < 1) return new SolidBrush(c);
            return new LinearGradientBrush(r, c, c2, gs == GradientStyle.TopBottom ? LinearGradientMode.Vertical : LinearGradientMode.ForwardDiagonal);
        }

        internal static string Fmt(double v, string f)
        {
            if (string.IsNullOrEmpty(f)) return Math.Round(v, 6).ToString(CultureInfo.CurrentCulture);
            if (f.StartsWith("{") && f.EndsWith("}"))
                return f.Contains(":") ? string.Format(f, v) : v.ToString(f.Substring(1, f.Length - 2));
            return v.ToString(f);
        }

        /// <summary>
        /// Label and LegendText are used exactly as written; the framework replaces keywords such
        /// as #VAL, #PERCENT and #AXISLABEL in them, and this stub does not.
        /// </summary>
        static string LabelOf(DataPoint p, bool pie)
        {
            if (!string.IsNullOrEmpty(p.Label)) return p.Label;
            if (p.IsValueShownAsLabel) return Fmt(p.YValues[0], p.LabelFormat);
            return pie ? p.AxisLabel : null;
        }

        void DrawLabel(Graphics g, string text, DataPoint p, PointF at, bool centered)
        {
            var size = g.MeasureString(text, p.Font);
            var r = new RectangleF(centered ? at.X - size.Width / 2 : at.X, at.Y - size.Height / 2, size.Width, size.Height);
            if (!p.LabelBackColor.IsEmpty) using (var br = new SolidBrush(p.LabelBackColor)) g.FillRectangle(br, r);
            if (!p.LabelBorderColor.IsEmpty) using (var pen = new Pen(p.LabelBorderColor, p.LabelBorderWidth)) g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height);
            using (var br = new SolidBrush(p.LabelForeColor)) g.DrawString(text, p.Font, br, r.Location);
        }

        RectangleF DrawLegend(Graphics g, Rectangle b, RectangleF rest, Legend lg)
        {
            var items = new List<(string text, Color color)>();
            foreach (var s in Series.Where(s => LegendOf(s) == lg))
            {
                if (s.ChartType == SeriesChartType.Doughnut)
                {
                    for (int i = 0; i < s.Points.Count; i++)
                        if (s.Points[i].IsVisibleInLegend)
                            items.Add((s.Points[i].LegendText != "" ? s.Points[i].LegendText : s.Points[i].AxisLabel, PointColor(s, i)));
                }
                else if (s.IsVisibleInLegend) items.Add((s.LegendText != "" ? s.LegendText : s.Name, SeriesColor(s)));
            }
            if (items.Count == 0) return rest;
            float lineH = lg.Font.GetHeight(g) + 4;
            var widths = items.Select(it => g.MeasureString(it.text, lg.Font).Width + 22).ToList();
            RectangleF lr;
            if (!lg.Position.Auto)
                lr = new RectangleF(b.X + lg.Position.X * b.Width / 100, b.Y + lg.Position.Y * b.Height / 100,
                    lg.Position.Width * b.Width / 100, lg.Position.Height * b.Height / 100);
            else if (lg.Docking == Docking.Bottom)
            {
                int rows = 1; float x = 0;
                foreach (var w in widths) { if (x > 0 && x + w > rest.Width) { rows++; x = 0; } x += w; }
                float h = Math.Min(rows * lineH, rest.Height / 2);
                lr = new RectangleF(rest.X, rest.Bottom - h, rest.Width, h);
                rest.Height -= h + 4;
            }
            else
            {
                float w = Math.Min(widths.Max(), rest.Width / 3), h = Math.Min(items.Count * lineH, rest.Height);
                lr = new RectangleF(rest.Right - w, rest.Y + (rest.Height - h) / 2, w, h);
                rest.Width -= w + 4;
            }
            if (lg.BackColor.A > 0) using (var br = new SolidBrush(lg.BackColor)) g.FillRectangle(br, lr);
            float cx = lr.X, cy = lr.Y;
            using (var fore = new SolidBrush(lg.ForeColor))
                for (int i = 0; i < items.Count; i++)
                {
                    if (cx > lr.X && cx + widths[i] > lr.Right) { cx = lr.X; cy += lineH; }
                    if (cy + lineH > lr.Bottom + 1) break;
                    using (var br = new SolidBrush(items[i].color)) g.FillRectangle(br, cx + 2, cy + 3, 14, lineH - 7);
                    g.DrawString(items[i].text, lg.Font, fore, cx + 19, cy + 2);
                    cx += widths[i];
                }
            return rest;
        }

        void DrawPie(Graphics g, RectangleF r, Series s, List<Hit> hits)
        {
            double total = s.Points.Where(p => Finite(p.YValues[0])).Sum(p => Math.Abs(p.YValues[0]));
            if (total <= 0) return;
            string style = s["PieLabelStyle"] ?? "Inside";
            bool outside = style == "Outside";
            float margin = 4;
            if (outside)
                foreach (var p in s.Points) { var t = LabelOf(p, true); if (!string.IsNullOrEmpty(t)) margin = Math.Max(margin, g.MeasureString(t, p.Font).Width + 8); }
            float d = Math.Max(10, Math.Min(r.Width, r.Height) - 2 * margin);
            var outer = new RectangleF(r.X + (r.Width - d) / 2, r.Y + (r.Height - d) / 2, d, d);
            // The hole is fixed at 40% of the outer diameter, so d = 200 gives an 80-pixel hole.
            // The framework sizes the hole from the DoughnutRadius custom property, which is not
            // read here.
            var inner = RectangleF.Inflate(outer, -d * 0.3f, -d * 0.3f);
            var c = new PointF(outer.X + d / 2, outer.Y + d / 2);
            float start = -90;
            for (int i = 0; i < s.Points.Count; i++)
            {
                var p = s.Points[i];
                float sweep = Finite(p.YValues[0]) ? (float)(360 * Math.Abs(p.YValues[0]) / total) : 0;
                var path = new GraphicsPath();
                if (sweep >= 359.99f) { path.AddEllipse(outer); path.AddEllipse(inner); }
                else if (sweep > 0) { path.AddArc(outer, start, sweep); path.AddArc(inner, start + sweep, -sweep); path.CloseFigure(); }
                if (sweep > 0)
                {
                    using (var br = new SolidBrush(PointColor(s, i))) g.FillPath(br, path);
                    if (p.BorderWidth > 0 && !p.BorderColor.IsEmpty) using (var pen = new Pen(p.BorderColor, p.BorderWidth)) g.DrawPath(pen, path);
                    hits?.Add(new Hit { Path = path, Series = s, Index = i });
                    var text = style == "Disabled" ? null : LabelOf(p, true);
                    if (!string.IsNullOrEmpty(text))
                    {
                        double mid = (start + sweep / 2) * Math.PI / 180;
                        float rad = outside ? d / 2 + 6 : d * 0.4f;
                        var at = new PointF(c.X + rad * (float)Math.Cos(mid), c.Y + rad * (float)Math.Sin(mid));
                        if (outside && Math.Cos(mid) < 0) at.X -= g.MeasureString(text, p.Font).Width;
                        DrawLabel(g, text, p, at, !outside);
                    }
                }
                start += sweep;
            }
        }

        class AxisScale
        {
            public double Min, Max, Step; public bool Indexed, Date;
            public List<(double v, string text)> Labels = new List<(double, string)>();
        }

        static bool Finite(double v) => !double.IsNaN(v) && !double.IsInfinity(v);

        static double Nice(double x)
        {
            if (x <= 0 || double.IsNaN(x) || double.IsInfinity(x)) return 1;
            double e = Math.Pow(10, Math.Floor(Math.Log10(x))), f = x / e;
            return (f < 1.5 ? 1 : f < 3 ? 2 : f < 7 ? 5 : 10) * e;
        }

        static AxisScale MakeScale(Axis ax, double lo, double hi, bool fromZero, bool date, string fallbackFormat)
        {
            if (fromZero && ax.IsStartedFromZero) { lo = Math.Min(lo, 0); hi = Math.Max(hi, 0); }
            if (!double.IsNaN(ax.Minimum)) lo = ax.Minimum;
            if (!double.IsNaN(ax.Maximum)) hi = ax.Maximum;
            if (hi <= lo) { double pad = Math.Abs(lo) * 0.1 + (lo == 0 ? 1 : 0); lo -= pad; hi += pad; }
            var sc = new AxisScale { Date = date };
            double interval = ax.LabelStyle.Interval > 0 ? ax.LabelStyle.Interval : ax.Interval;
            if (interval > 0 && ax.LabelStyle.IntervalType == DateTimeIntervalType.Weeks) interval *= 7;
            sc.Step = interval > 0 ? interval : Nice((hi - lo) / 5);
            sc.Min = double.IsNaN(ax.Minimum) && !date ? Math.Floor(lo / sc.Step) * sc.Step : lo;
            sc.Max = double.IsNaN(ax.Maximum) && !date ? Math.Ceiling(hi / sc.Step - 1e-9) * sc.Step : hi;
            if (sc.Max <= sc.Min) sc.Max = sc.Min + sc.Step;
            string fmt = ax.LabelStyle.Format != "" ? ax.LabelStyle.Format : fallbackFormat;
            for (int k = 0; k <= 200; k++)
            {
                double v = sc.Min + k * sc.Step;
                if (v > sc.Max + sc.Step * 1e-6) break;
                if (Math.Abs(v) < sc.Step * 1e-9) v = 0;
                sc.Labels.Add((v, date ? DateTime.FromOADate(v).ToString(fmt != "" ? fmt.Trim('{', '}').Replace("0:", "") : "d") : Fmt(v, fmt)));
            }
            return sc;
        }

        void DrawXY(Graphics g, RectangleF r, ChartArea area, List<Series> ss, List<Hit> hits)
        {
            bool bar = ss.Any(s => s.ChartType == SeriesChartType.Bar);
            bool stacked = ss.Any(s => s.ChartType == SeriesChartType.StackedArea100);
            bool columns = bar || ss.Any(s => s.ChartType == SeriesChartType.Column);
            bool indexed = ss.Any(s => s.IsXValueIndexed) || ss.All(s => s.Points.All(p => p.XValue == 0));
            bool date = ss.Any(s => s.XValueType == ChartValueType.Date);
            Func<Series, int, double> xOf = (s, i) => indexed ? i + 1 : s.Points[i].XValue;
            Func<Series, int, double> yOf = (s, i) => s.Points[i].YValues[0];
            if (stacked)
            {
                var st = ss.Where(s => s.ChartType == SeriesChartType.StackedArea100).ToList();
                yOf = (s, i) =>
                {
                    double sum = st.Sum(t => i < t.Points.Count ? Math.Abs(t.Points[i].YValues[0]) : 0), below = 0;
                    for (int k = 0; k <= st.IndexOf(s); k++) below += i < st[k].Points.Count ? Math.Abs(st[k].Points[i].YValues[0]) : 0;
                    return sum == 0 ? 0 : 100 * below / sum;
                };
            }
            var all = ss.SelectMany(s => Enumerable.Range(0, s.Points.Count).Select(i => (x: xOf(s, i), y: yOf(s, i))))
                .Where(p => Finite(p.x) && Finite(p.y)).ToList();
            if (all.Count == 0) return;
            int n = ss.Max(s => s.Points.Count);
            AxisScale xs;
            if (indexed)
            {
                var ax = area.AxisX;
                xs = new AxisScale { Indexed = true, Step = 1, Min = double.IsNaN(ax.Minimum) ? 0.5 : ax.Minimum, Max = double.IsNaN(ax.Maximum) ? n + 0.5 : ax.Maximum };
                for (int i = 0; i < n; i++)
                {
                    var lbl = ss.Select(s => i < s.Points.Count ? s.Points[i].AxisLabel : "").FirstOrDefault(t => t != "");
                    xs.Labels.Add((i + 1, lbl ?? Fmt(i + 1, area.AxisX.LabelStyle.Format)));
                }
            }
            else xs = MakeScale(area.AxisX, all.Min(p => p.x), all.Max(p => p.x), columns, date, "");
            var ys = MakeScale(area.AxisY, all.Min(p => p.y), all.Max(p => p.y), true, false, "");
            if (stacked) { ys = MakeScale(area.AxisY, 0, 100, true, false, ""); }

            // The category axis (AxisX) is horizontal, or vertical for bars; AxisY holds the values.
            Axis hAx = bar ? area.AxisY : area.AxisX, vAx = bar ? area.AxisX : area.AxisY;
            AxisScale hs = bar ? ys : xs, vs = bar ? xs : ys;
            bool hOn = hAx.Enabled != AxisEnabled.False, vOn = vAx.Enabled != AxisEnabled.False;
            bool hLbl = hOn && hAx.LabelStyle.Enabled, vLbl = vOn && vAx.LabelStyle.Enabled;
            float vLabelW = vLbl ? vs.Labels.Select(l => g.MeasureString(l.text, vAx.LabelStyle.Font).Width).DefaultIfEmpty(0).Max() : 0;
            float hLabelH = !hLbl ? 0 : hAx.LabelStyle.Angle != 0
                ? hs.Labels.Select(l => g.MeasureString(l.text, hAx.LabelStyle.Font).Width).DefaultIfEmpty(0).Max()
                : hAx.LabelStyle.Font.GetHeight(g);
            float vTitle = vOn && vAx.Title != "" ? vAx.TitleFont.GetHeight(g) + 2 : 0, hTitle = hOn && hAx.Title != "" ? hAx.TitleFont.GetHeight(g) + 2 : 0;
            bool labels = ss.Any(s => s.Points.Any(p => !string.IsNullOrEmpty(LabelOf(p, false))));
            float labelRoom = !labels ? 0 : bar ? ss.SelectMany(s => s.Points).Select(p => g.MeasureString(LabelOf(p, false) ?? "", p.Font).Width).Max() : hAx.LabelStyle.Font.GetHeight(g) + 4;
            var plot = RectangleF.FromLTRB(r.Left + vLabelW + vTitle + 8, r.Top + 8 + (bar ? 0 : labelRoom), r.Right - 12 - (bar ? labelRoom : 0), r.Bottom - hLabelH - hTitle - 8);
            if (plot.Width < 5 || plot.Height < 5) return;
            Func<double, float> H = v => plot.Left + (float)((v - hs.Min) / (hs.Max - hs.Min)) * plot.Width;
            Func<double, float> V = v => plot.Bottom - (float)((v - vs.Min) / (vs.Max - vs.Min)) * plot.Height;
            Func<double, double, PointF> map = (x, y) => bar ? new PointF(H(y), V(x)) : new PointF(H(x), V(y));

            // strip lines, then grid
            foreach (var (ax, sc, horizontal) in new[] { (hAx, hs, true), (vAx, vs, false) })
            {
                foreach (var sl in ax.StripLines)
                {
                    double unit = sl.IntervalType == DateTimeIntervalType.Weeks ? 7 : 1;
                    double from = sl.Interval > 0 ? sc.Min + sl.IntervalOffset * unit : sl.IntervalOffset;
                    double to = from + sl.StripWidth * (sl.StripWidthType == DateTimeIntervalType.Weeks ? 7 : 1);
                    Func<double, float> f = horizontal ? H : V;
                    var band = horizontal ? RectangleF.FromLTRB(Math.Max(plot.Left, f(from)), plot.Top, Math.Min(plot.Right, f(to)), plot.Bottom)
                                          : RectangleF.FromLTRB(plot.Left, Math.Max(plot.Top, f(to)), plot.Right, Math.Min(plot.Bottom, f(from)));
                    if (band.Width <= 0 || band.Height <= 0) continue;
                    if (sl.BackColor.A > 0) using (var br = new SolidBrush(sl.BackColor)) g.FillRectangle(br, band);
                    if (sl.Text != "")
                        using (var br = new SolidBrush(sl.ForeColor))
                        using (var sf = new StringFormat { Alignment = sl.TextAlignment, LineAlignment = StringAlignment.Center })
                        {
                            if (sl.TextOrientation == TextOrientation.Rotated270) sf.FormatFlags = StringFormatFlags.DirectionVertical;
                            g.DrawString(sl.Text, sl.Font, br, band, sf);
                        }
                }
                // Grid lines always fall on the label values, so MajorGrid.Interval,
                // IntervalOffset and their interval types are not read. No minor grid or tick
                // marks are drawn either, unlike in the framework.
                if (ax.MajorGrid.Enabled && ax.Enabled != AxisEnabled.False)
                    using (var pen = new Pen(ax.MajorGrid.LineColor))
                        foreach (var l in sc.Labels)
                        {
                            if (horizontal) g.DrawLine(pen, H(l.v), plot.Top, H(l.v), plot.Bottom);
                            else g.DrawLine(pen, plot.Left, V(l.v), plot.Right, V(l.v));
                        }
            }

            var clip = g.Clip;
            g.SetClip(RectangleF.FromLTRB(plot.Left - 6, r.Top, r.Right, plot.Bottom + 6), CombineMode.Intersect);
            if (stacked)
            {
                var st = ss.Where(s => s.ChartType == SeriesChartType.StackedArea100).ToList();
                for (int k = st.Count - 1; k >= 0; k--)
                {
                    var s = st[k];
                    var pts = new List<PointF> { map(xOf(s, 0), 0) };
                    for (int i = 0; i < s.Points.Count; i++) pts.Add(map(xOf(s, i), yOf(s, i)));
                    pts.Add(map(xOf(s, s.Points.Count - 1), 0));
                    using (var br = new SolidBrush(SeriesColor(s))) g.FillPolygon(br, pts.ToArray());
                }
            }
            var colSeries = ss.Where(s => s.ChartType == SeriesChartType.Column || s.ChartType == SeriesChartType.Bar).ToList();
            float len = bar ? plot.Height : plot.Width, slot = indexed ? len / (float)(xs.Max - xs.Min) : len / (n + 1);
            foreach (var s in ss)
            {
                if (s.ChartType == SeriesChartType.StackedArea100) continue;
                if (s.ChartType == SeriesChartType.Column || s.ChartType == SeriesChartType.Bar)
                {
                    // Column series share 80% of a slot, but the PointWidth custom property that
                    // the framework reads is ignored. For example, two column series in a 50-pixel
                    // slot are each 20 pixels wide, at offsets -20 and 0 from the point's centre.
                    float w = slot * 0.8f / colSeries.Count, off = -slot * 0.4f + colSeries.IndexOf(s) * w;
                    for (int i = 0; i < s.Points.Count; i++)
                    {
                        var p = s.Points[i];
                        if (!Finite(yOf(s, i))) continue;
                        PointF a = map(xOf(s, i), Math.Max(ys.Min, Math.Min(ys.Max, 0))), e = map(xOf(s, i), yOf(s, i));
                        var rect = bar ? RectangleF.FromLTRB(Math.Min(a.X, e.X), e.Y - off - w, Math.Max(a.X, e.X), e.Y - off)
                                       : RectangleF.FromLTRB(e.X + off, Math.Min(a.Y, e.Y), e.X + off + w, Math.Max(a.Y, e.Y));
                        using (var br = MakeBrush(rect, PointColor(s, i), p.BackGradientStyle, p.BackSecondaryColor)) g.FillRectangle(br, rect);
                        if (p.BorderWidth > 0 && !p.BorderColor.IsEmpty) using (var pen = new Pen(p.BorderColor, p.BorderWidth)) g.DrawRectangle(pen, rect.X, rect.Y, rect.Width, rect.Height);
                        hits?.Add(new Hit { Rect = rect, Series = s, Index = i });
                        var t = LabelOf(p, false);
                        if (!string.IsNullOrEmpty(t)) DrawLabel(g, t, p, bar ? new PointF(rect.Right + 3, rect.Y + rect.Height / 2) : new PointF(rect.X + rect.Width / 2, rect.Y - 8), !bar);
                    }
                    continue;
                }
                var line = Enumerable.Range(0, s.Points.Count).Select(i => map(xOf(s, i), yOf(s, i))).ToArray();
                var drawn = line.Where(q => Finite(q.X) && Finite(q.Y)).ToArray();
                // Lines are always drawn solid: BorderDashStyle is not read here, whereas the
                // framework dashes a line series according to it.
                if (s.ChartType == SeriesChartType.Line && drawn.Length > 1)
                    using (var pen = new Pen(SeriesColor(s), Math.Max(1, s.BorderWidth))) g.DrawLines(pen, drawn);
                for (int i = 0; i < line.Length; i++)
                {
                    if (!Finite(line[i].X) || !Finite(line[i].Y)) continue;
                    var p = s.Points[i];
                    var style = p.MarkerStyle == MarkerStyle.None && s.ChartType == SeriesChartType.Point ? MarkerStyle.Circle : p.MarkerStyle;
                    float m = p.MarkerSize;
                    var mr = new RectangleF(line[i].X - m / 2, line[i].Y - m / 2, m, m);
                    if (style != MarkerStyle.None)
                    {
                        using (var br = new SolidBrush(!p.MarkerColor.IsEmpty ? p.MarkerColor : PointColor(s, i)))
                            if (style == MarkerStyle.Circle) g.FillEllipse(br, mr); else g.FillRectangle(br, mr);
                        if (!p.MarkerBorderColor.IsEmpty && p.MarkerBorderWidth > 0)
                            using (var pen = new Pen(p.MarkerBorderColor, p.MarkerBorderWidth))
                                if (style == MarkerStyle.Circle) g.DrawEllipse(pen, mr); else g.DrawRectangle(pen, mr.X, mr.Y, mr.Width, mr.Height);
                    }
                    float hm = Math.Max(m, 6) + 2;
                    if (RectangleF.Inflate(plot, 1, 1).Contains(line[i])) hits?.Add(new Hit { Rect = new RectangleF(line[i].X - hm / 2, line[i].Y - hm / 2, hm, hm), Series = s, Index = i });
                    var t = LabelOf(p, false);
                    if (!string.IsNullOrEmpty(t)) DrawLabel(g, t, p, new PointF(line[i].X, line[i].Y - m / 2 - 8), true);
                }
            }
            g.Clip = clip;

            // axes and their labels
            if (hOn) using (var pen = new Pen(hAx.LineColor)) g.DrawLine(pen, plot.Left, plot.Bottom, plot.Right, plot.Bottom);
            // Both axis lines sit on the plot's bottom and left edges whatever Crossing holds; the
            // framework draws each axis where Crossing places it on the other axis.
            if (vOn) using (var pen = new Pen(vAx.LineColor)) g.DrawLine(pen, plot.Left, plot.Top, plot.Left, plot.Bottom);
            if (hLbl)
                using (var br = new SolidBrush(hAx.LabelStyle.ForeColor))
                using (var sf = new StringFormat { Alignment = StringAlignment.Center })
                    foreach (var l in hs.Labels)
                        if (hAx.LabelStyle.Angle == 0) g.DrawString(l.text, hAx.LabelStyle.Font, br, H(l.v), plot.Bottom + 3, sf);
                        else Rotated(g, l.text, hAx.LabelStyle.Font, br, H(l.v), plot.Bottom + 3, StringAlignment.Far);
            if (vLbl)
                using (var br = new SolidBrush(vAx.LabelStyle.ForeColor))
                using (var sf = new StringFormat { Alignment = StringAlignment.Far, LineAlignment = StringAlignment.Center })
                    foreach (var l in vs.Labels) g.DrawString(l.text, vAx.LabelStyle.Font, br, plot.Left - 3, V(l.v), sf);
            using (var br = new SolidBrush(Color.Black))
            {
                if (hTitle > 0)
                    using (var sf = new StringFormat { Alignment = StringAlignment.Center })
                        g.DrawString(hAx.Title, hAx.TitleFont, br, plot.Left + plot.Width / 2, r.Bottom - hTitle - 2, sf);
                if (vTitle > 0) Rotated(g, vAx.Title, vAx.TitleFont, br, r.Left, plot.Top + plot.Height / 2, StringAlignment.Center);
            }
        }

        // Text turned 90 degrees counter-clockwise, its top-centre at (x, y); Far puts its end at y.
        static void Rotated(Graphics g, string text, Font font, Brush br, float x, float y, StringAlignment align)
        {
            var st = g.Save();
            g.TranslateTransform(x, y);
            g.RotateTransform(-90);
            using (var sf = new StringFormat { Alignment = align, LineAlignment = StringAlignment.Center })
                g.DrawString(text, font, br, 0, align == StringAlignment.Far ? 0 : font.GetHeight(g) / 2, sf);
            g.Restore(st);
        }
    }
}
