// Stand-in for the Windows Forms chart control (System.Windows.Forms.DataVisualization.Charting) as the
// program calls it: a Chart with its areas, legends and named series, each series bound to a data view
// with DataBindXY and drawn as a line (or columns) with a legend. Mono's own assembly of that name has the
// same members but throws NotImplementedException in them.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

namespace System.Windows.Forms.DataVisualization.Charting
{
    public enum SeriesChartType { Column = 10, Line = 3 }

    public class ChartArea { public string Name { get; set; } }

    public class Legend { public string Name { get; set; } }

    public class DataPoint
    {
        public object XValue { get; set; }
        public double YValue { get; set; }
    }

    public class DataPointCollection : List<DataPoint>
    {
        internal Chart Owner;

        /// <summary>One point per item of the sources: X from the X field, Y from the Y field.</summary>
        public void DataBindXY(IEnumerable xValue, string xField, IEnumerable yValue, string yField)
        {
            Clear();
            var xs = xValue.Cast<object>().Select(o => Field(o, xField)).ToList();
            var ys = yValue.Cast<object>().Select(o => Field(o, yField)).ToList();
            for (int i = 0; i < Math.Min(xs.Count, ys.Count); i++)
            {
                Add(new DataPoint { XValue = xs[i], YValue = ys[i] == null || ys[i] is DBNull ? 0 : Convert.ToDouble(ys[i]) });
            }
            Owner?.Invalidate();
        }

        private static object Field(object item, string name)
        {
            var property = TypeDescriptor.GetProperties(item).Find(name, true);
            return property == null ? item : property.GetValue(item);
        }
    }

    public class Series
    {
        public Series() { Points = new DataPointCollection(); }
        public string Name { get; set; }
        public string ChartArea { get; set; }
        public string Legend { get; set; }
        public SeriesChartType ChartType { get; set; } = SeriesChartType.Column;
        public DataPointCollection Points { get; }
    }

    public class NamedCollection<T> : Collection<T>
    {
        private readonly Func<T, string> _name;
        internal NamedCollection(Func<T, string> name) { _name = name; }
        public T this[string name] => Items.First(i => _name(i) == name);
    }

    public class Collection<T> : System.Collections.ObjectModel.Collection<T> { }

    public class Chart : Control
    {
        private static readonly Color[] Colours = { Color.SteelBlue, Color.DarkOrange, Color.SeaGreen, Color.Firebrick };

        public Chart()
        {
            ChartAreas = new NamedCollection<ChartArea>(a => a.Name);
            Legends = new NamedCollection<Legend>(l => l.Name);
            Series = new SeriesCollection(this);
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint, true);
            BackColor = Color.White;
        }

        public NamedCollection<ChartArea> ChartAreas { get; }
        public NamedCollection<Legend> Legends { get; }
        public SeriesCollection Series { get; }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            TextRenderer.DrawText(g, Text, Font, new Point(4, 2), ForeColor);
            var plot = new Rectangle(40, Font.Height + 8, Math.Max(1, Width - 160), Math.Max(1, Height - Font.Height * 2 - 20));
            g.DrawRectangle(Pens.Gray, plot);
            var all = Series.SelectMany(s => s.Points).ToList();
            if (all.Count == 0) return;
            double max = Math.Max(1, all.Max(p => p.YValue));
            int n = Series.Max(s => s.Points.Count);
            for (int si = 0; si < Series.Count; si++)
            {
                var s = Series[si];
                using (var pen = new Pen(Colours[si % Colours.Length], 2))
                using (var brush = new SolidBrush(pen.Color))
                {
                    var pts = s.Points.Select((p, i) => new PointF(plot.Left + plot.Width * (i + 0.5f) / n, plot.Bottom - (float)(plot.Height * p.YValue / max))).ToArray();
                    if (s.ChartType == SeriesChartType.Line && pts.Length > 1) g.DrawLines(pen, pts);
                    else foreach (var p in pts) g.FillRectangle(brush, p.X - 3, p.Y, 6, plot.Bottom - p.Y);
                    g.FillRectangle(brush, plot.Right + 10, plot.Top + si * (Font.Height + 4), 10, 10);
                    TextRenderer.DrawText(g, s.Name, Font, new Point(plot.Right + 24, plot.Top + si * (Font.Height + 4) - 2), ForeColor);
                }
            }
            var labels = Series.First(s => s.Points.Count == n).Points;
            for (int i = 0; i < n; i++)
            {
                TextRenderer.DrawText(g, Convert.ToString(labels[i].XValue), Font, new Point(plot.Left + plot.Width * i / n, plot.Bottom + 2), ForeColor);
            }
        }
    }

    public class SeriesCollection : NamedCollection<Series>
    {
        private readonly Chart _chart;
        internal SeriesCollection(Chart chart) : base(s => s.Name) { _chart = chart; }
        protected override void InsertItem(int index, Series item)
        {
            item.Points.Owner = _chart;
            base.InsertItem(index, item);
        }
    }
}
