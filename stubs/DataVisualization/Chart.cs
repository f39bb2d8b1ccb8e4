// Stand-in for the WinForms chart control (System.Windows.Forms.DataVisualization.Charting): Mono's
// copy of that library throws NotImplementedException. Only what the program calls: chart areas with
// X/Y axes (fixed or automatic limits, titles, grid; the secondary axes are kept, not drawn), series of X/Y points drawn as lines or points,
// the pixel-to-value mapping of the axes and the tooltip event for the point under the pointer.
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;

namespace System.Windows.Forms.DataVisualization.Charting
{
    public enum SeriesChartType { Point, FastPoint, Bubble, Line, Spline, StepLine, FastLine, Bar, StackedBar, Column, StackedColumn, Area, SplineArea, Pie }
    public enum ChartDashStyle { NotSet, Dash, DashDot, DashDotDot, Dot, Solid }
    public enum MarkerStyle { None, Square, Circle, Diamond, Triangle, Cross, Star4, Star5, Star6, Star10 }
    public enum ChartElementType { Nothing, DataPoint, Axis, PlottingArea }

    public class NamedCollection<T> : Collection<T> where T : class
    {
        readonly Func<T, string> name;
        readonly Func<string, T> make;
        internal NamedCollection(Func<T, string> name, Func<string, T> make) { this.name = name; this.make = make; }
        public T this[string key] => this.FirstOrDefault(i => name(i) == key) ?? throw new KeyNotFoundException(key);
        public T Add(string key) { var item = make(key); Add(item); return item; }
        public int IndexOf(string key) { for (int i = 0; i < Count; i++) if (name(this[i]) == key) return i; return -1; }
    }

    public class Grid { public bool Enabled { get; set; } = true; public Color LineColor { get; set; } = Color.Gainsboro; public ChartDashStyle LineDashStyle { get; set; } = ChartDashStyle.Solid; }
    public class TickMark { public bool Enabled { get; set; } = true; }
    public class LabelStyle { public bool Enabled { get; set; } = true; public string Format { get; set; } = ""; }

    public class Axis
    {
        internal float P0, P1;          // pixel position of the low and high ends, from the last paint
        internal double V0 = 0, V1 = 1; // value range used at the last paint
        public double Minimum { get; set; } = double.NaN;
        public double Maximum { get; set; } = double.NaN;
        public double Interval { get; set; }
        public string Title { get; set; } = "";
        public Color LineColor { get; set; } = Color.Black;
        public Grid MajorGrid { get; } = new Grid();
        public TickMark MajorTickMark { get; } = new TickMark();
        public LabelStyle LabelStyle { get; } = new LabelStyle();
        public double PixelPositionToValue(double position) => P1 == P0 ? V0 : V0 + (position - P0) / (P1 - P0) * (V1 - V0);
        public double ValueToPixelPosition(double value) => V1 == V0 ? P0 : P0 + (value - V0) / (V1 - V0) * (P1 - P0);
    }

    public class ChartArea
    {
        public ChartArea() { }
        public ChartArea(string name) { Name = name; }
        public string Name { get; set; } = "";
        public Axis AxisX { get; } = new Axis();
        public Axis AxisY { get; } = new Axis();
        public Axis AxisX2 { get; } = new Axis();
        public Axis AxisY2 { get; } = new Axis();
        public Color BackColor { get; set; } = Color.Transparent;
        public Color BorderColor { get; set; } = Color.Black;
    }

    public class DataPoint
    {
        public DataPoint(double x, double y) { XValue = x; YValues = new[] { y }; }
        public double XValue { get; set; }
        public double[] YValues { get; set; }
    }

    public class DataPointCollection : Collection<DataPoint>
    {
        public int AddXY(object xValue, params object[] yValue)
        {
            Add(new DataPoint(Convert.ToDouble(xValue), yValue.Length > 0 ? Convert.ToDouble(yValue[0]) : 0));
            return Count - 1;
        }
        public int AddY(object yValue) { Add(new DataPoint(Count + 1, Convert.ToDouble(yValue))); return Count - 1; }
    }

    public class Series
    {
        public Series() { }
        public Series(string name) { Name = name; }
        public string Name { get; set; } = "";
        public string ChartArea { get; set; } = "";
        public SeriesChartType ChartType { get; set; } = SeriesChartType.Column;
        public Color Color { get; set; } = Color.SteelBlue;
        public Color BorderColor { get; set; } = Color.Empty;
        public int BorderWidth { get; set; } = 1;
        public int LabelBorderWidth { get; set; } = 1;
        public int MarkerBorderWidth { get; set; } = 1;
        public int MarkerSize { get; set; } = 5;
        public MarkerStyle MarkerStyle { get; set; } = MarkerStyle.None;
        public bool IsVisibleInLegend { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public DataPointCollection Points { get; } = new DataPointCollection();
    }

    public class Legend
    {
        public Legend() { }
        public Legend(string name) { Name = name; }
        public string Name { get; set; } = "";
        public Font TitleFont { get; set; }
        public Font TextFont { get; set; }
    }

    public class HitTestResult
    {
        public int PointIndex { get; internal set; } = -1;
        public Series Series { get; internal set; }
        public ChartElementType ChartElementType { get; internal set; }
    }

    public class ToolTipEventArgs : EventArgs
    {
        public ToolTipEventArgs(int x, int y, string text, HitTestResult result) { X = x; Y = y; Text = text; HitTestResult = result; }
        public int X { get; }
        public int Y { get; }
        public string Text { get; set; }
        public HitTestResult HitTestResult { get; }
    }

    public class Chart : Control, ISupportInitialize
    {
        readonly ToolTip tip = new ToolTip();
        public Chart()
        {
            ChartAreas = new NamedCollection<ChartArea>(a => a.Name, n => new ChartArea(n));
            Series = new NamedCollection<Series>(s => s.Name, n => new Series(n));
            Legends = new NamedCollection<Legend>(l => l.Name, n => new Legend(n));
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            BackColor = Color.White;
        }
        public NamedCollection<ChartArea> ChartAreas { get; }
        public NamedCollection<Series> Series { get; }
        public NamedCollection<Legend> Legends { get; }
        public event EventHandler<ToolTipEventArgs> GetToolTipText;
        public void BeginInit() { }
        public void EndInit() { Invalidate(); }

        IEnumerable<Series> SeriesOf(ChartArea area, int index) =>
            Series.Where(s => s.Enabled && (s.ChartArea == area.Name || (index == 0 && !ChartAreas.Any(a => a.Name == s.ChartArea))));

        static void Limits(Axis axis, IEnumerable<double> values)
        {
            var v = values.Where(d => !double.IsNaN(d) && !double.IsInfinity(d)).ToList();
            double lo = double.IsNaN(axis.Minimum) ? (v.Count > 0 ? Math.Min(0, v.Min()) : 0) : axis.Minimum;
            double hi = double.IsNaN(axis.Maximum) ? (v.Count > 0 ? v.Max() : 1) : axis.Maximum;
            if (hi <= lo) hi = lo + 1;
            axis.V0 = lo; axis.V1 = hi;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            // No legend is ever drawn in this stub, while the real Chart draws a legend box for
            // the entries of Legends.
            if (ChartAreas.Count == 0) return;
            var g = e.Graphics;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            float h = Height / (float)ChartAreas.Count;
            for (int k = 0; k < ChartAreas.Count; k++)
            {
                var area = ChartAreas[k];
                var series = SeriesOf(area, k).ToList();
                var box = new RectangleF(50, k * h + 10, Math.Max(Width - 60, 10), Math.Max(h - 45, 10));
                Limits(area.AxisX, series.SelectMany(s => s.Points.Select(p => p.XValue)));
                Limits(area.AxisY, series.SelectMany(s => s.Points.Select(p => p.YValues[0])));
                area.AxisX.P0 = box.Left; area.AxisX.P1 = box.Right;
                area.AxisY.P0 = box.Bottom; area.AxisY.P1 = box.Top;
                if (area.BackColor != Color.Transparent) using (var b = new SolidBrush(area.BackColor)) g.FillRectangle(b, box);
                DrawGrid(g, area, box);
                foreach (var s in series) DrawSeries(g, area, s);
                using (var pen = new Pen(area.AxisX.LineColor)) g.DrawLine(pen, box.Left, box.Bottom, box.Right, box.Bottom);
                using (var pen = new Pen(area.AxisY.LineColor)) g.DrawLine(pen, box.Left, box.Top, box.Left, box.Bottom);
                g.DrawString(area.AxisX.Title, Font, Brushes.Black, box.Left + box.Width / 2 - g.MeasureString(area.AxisX.Title, Font).Width / 2, box.Bottom + 18);
                g.DrawString(area.AxisY.Title, Font, Brushes.Black, 2, box.Top - 2);
            }
        }

        void DrawGrid(Graphics g, ChartArea area, RectangleF box)
        {
            foreach (var (axis, vertical) in new[] { (area.AxisX, true), (area.AxisY, false) })
            {
                double step = axis.Interval > 0 ? axis.Interval : (axis.V1 - axis.V0) / 5;
                if (step <= 0 || (axis.V1 - axis.V0) / step > 200) step = (axis.V1 - axis.V0) / 5;
                // Only Dot and Dash get their pattern here; DashDot and DashDotDot are drawn
                // solid, while the real control draws each dash style as named.
                using (var pen = new Pen(axis.MajorGrid.LineColor) { DashStyle = axis.MajorGrid.LineDashStyle == ChartDashStyle.Dot ? DashStyle.Dot : axis.MajorGrid.LineDashStyle == ChartDashStyle.Dash ? DashStyle.Dash : DashStyle.Solid })
                    for (double v = Math.Ceiling(axis.V0 / step) * step; v <= axis.V1 + step * 1e-9; v += step)
                    {
                        float p = (float)axis.ValueToPixelPosition(v);
                        if (axis.MajorGrid.Enabled) { if (vertical) g.DrawLine(pen, p, box.Top, p, box.Bottom); else g.DrawLine(pen, box.Left, p, box.Right, p); }
                        if (!axis.LabelStyle.Enabled) continue;
                        string text = Math.Round(v, 4).ToString(axis.LabelStyle.Format);
                        if (vertical) g.DrawString(text, Font, Brushes.Black, p - g.MeasureString(text, Font).Width / 2, box.Bottom + 2);
                        else g.DrawString(text, Font, Brushes.Black, box.Left - g.MeasureString(text, Font).Width - 2, p - 6);
                    }
            }
        }

        void DrawSeries(Graphics g, ChartArea area, Series s)
        {
            var pts = s.Points.Select(p => new PointF((float)area.AxisX.ValueToPixelPosition(p.XValue), (float)area.AxisY.ValueToPixelPosition(p.YValues[0])))
                .Where(p => !float.IsNaN(p.X) && !float.IsNaN(p.Y) && Math.Abs(p.X) < 1e6 && Math.Abs(p.Y) < 1e6).ToArray();
            if (pts.Length == 0) return;
            bool points = s.ChartType == SeriesChartType.Point || s.ChartType == SeriesChartType.FastPoint || s.ChartType == SeriesChartType.Bubble;
            using (var pen = new Pen(s.Color, Math.Max(s.BorderWidth, 1)))
            using (var brush = new SolidBrush(s.Color))
            {
                // Every chart type other than Point, FastPoint and Bubble is drawn as a polyline
                // through the points. So Column (the default), Bar, Area and Pie come out as
                // lines, while the real control draws bars, filled areas and pie slices.
                if (!points && pts.Length > 1) g.DrawLines(pen, pts);
                if (points || s.MarkerStyle != MarkerStyle.None)
                    foreach (var p in pts) g.FillEllipse(brush, p.X - s.MarkerSize / 2f, p.Y - s.MarkerSize / 2f, s.MarkerSize, s.MarkerSize);
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (GetToolTipText == null || ChartAreas.Count == 0) return;
            var result = new HitTestResult { ChartElementType = ChartElementType.Nothing };
            for (int k = 0; k < ChartAreas.Count && result.PointIndex < 0; k++)
                foreach (var s in SeriesOf(ChartAreas[k], k))
                {
                    var a = ChartAreas[k];
                    for (int i = 0; i < s.Points.Count; i++)
                        if (Math.Abs(a.AxisX.ValueToPixelPosition(s.Points[i].XValue) - e.X) < 5 && Math.Abs(a.AxisY.ValueToPixelPosition(s.Points[i].YValues[0]) - e.Y) < 5)
                        { result.PointIndex = i; result.Series = s; result.ChartElementType = ChartElementType.DataPoint; break; }
                    if (result.PointIndex >= 0) break;
                }
            var args = new ToolTipEventArgs(e.X, e.Y, "", result);
            GetToolTipText(this, args);
            if (!string.IsNullOrEmpty(args.Text)) tip.SetToolTip(this, args.Text);
        }
    }
}
