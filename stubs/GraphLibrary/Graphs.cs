// Stand-in for Microsoft.Tools.Graphs (GraphLibrary): the bar graph and legend that
// frmStatisticsPreview fills and renders into images. A plain renderer: one bar per slice in the
// order added, the slice texts under the bars, a value grid, the title, and a legend of colour boxes.
using System;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using Microsoft.Tools.Graphs.Bars;
using Microsoft.Tools.Graphs.Legends;

namespace Microsoft.Tools.Graphs
{
    public abstract class GraphBase
    {
        protected GraphBase(Size size) { Size = size; }

        public Size Size { get; set; }
        public string Text { get; set; } = "";

        internal abstract void Draw(Graphics g, Rectangle area);
    }

    public static class GraphRenderer
    {
        public static Image DrawGraph(GraphBase graph) => Render(graph);

        public static Image DrawLegend(Legend legend) => Render(legend);

        static Bitmap Render(GraphBase item)
        {
            var bmp = new Bitmap(Math.Max(1, item.Size.Width), Math.Max(1, item.Size.Height));
            using (var g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.White);
                item.Draw(g, new Rectangle(Point.Empty, bmp.Size));
            }
            return bmp;
        }
    }
}

namespace Microsoft.Tools.Graphs.Bars
{
    public enum MultiBarDisplayStyle { SideBySide, Stacked }

    public class BarSlice
    {
        public BarSlice(float value, Color color, Color colorGradient, string text)
        {
            Value = value; Color = color; ColorGradient = colorGradient; Text = text ?? "";
        }

        public float Value { get; set; }
        public Color Color { get; set; }
        public Color ColorGradient { get; set; }
        public string Text { get; set; }
    }

    public class BarSliceCollection : Collection<BarSlice> { }

    public class BarGraph : GraphBase
    {
        public BarGraph() : this(Size.Empty) { }
        public BarGraph(Size size) : base(size) { }

        public BarSliceCollection BarSliceCollection { get; set; } = new BarSliceCollection();
        public Color Color { get; set; } = Color.White;
        public Color ColorGradient { get; set; } = Color.White;
        public int MinScaleValue { get; set; }
        public int MarginForTextOnAxis { get; set; } = 20;
        public MultiBarDisplayStyle MultiBarDisplayStyle { get; set; }
        public bool ShowBarSliceText { get; set; }
        public bool ShowGrid { get; set; }
        public int GridSpacingValue { get; set; }
        public bool RoundOffGridHeight { get; set; }

        internal override void Draw(Graphics g, Rectangle area)
        {
            using (var back = new LinearGradientBrush(area, Color, ColorGradient, LinearGradientMode.Vertical))
                g.FillRectangle(back, area);
            var font = SystemFonts.DefaultFont;
            float top = g.MeasureString(Text, font).Height + 4;
            float labels = MarginForTextOnAxis;
            if (ShowBarSliceText)
                foreach (var s in BarSliceCollection)
                    labels = Math.Max(labels, g.MeasureString(s.Text, font).Width + 4);
            float max = MinScaleValue + 1;
            foreach (var s in BarSliceCollection) max = Math.Max(max, s.Value);
            float step = GridSpacingValue > 0 ? GridSpacingValue : (max - MinScaleValue) / 5;
            if (RoundOffGridHeight) step = (float)Math.Max(1, Math.Ceiling(step));
            max = MinScaleValue + step * (float)Math.Ceiling((max - MinScaleValue) / step);
            float left = g.MeasureString(max.ToString("0.#"), font).Width + 6;
            var plot = RectangleF.FromLTRB(area.Left + left, area.Top + top, area.Right - 6, area.Bottom - labels);
            if (plot.Width < 1 || plot.Height < 1) return;

            g.DrawString(Text, font, Brushes.Black, area.Left + 4, area.Top + 2);
            float scale = plot.Height / (max - MinScaleValue);
            for (float v = MinScaleValue; v <= max + step / 2; v += step)
            {
                float y = plot.Bottom - (v - MinScaleValue) * scale;
                if (ShowGrid) g.DrawLine(Pens.LightGray, plot.Left, y, plot.Right, y);
                g.DrawString(v.ToString("0.#"), font, Brushes.Black, area.Left + 2, y - font.Height / 2f);
            }
            g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom);
            g.DrawLine(Pens.Black, plot.Left, plot.Bottom, plot.Right, plot.Bottom);

            int n = BarSliceCollection.Count;
            if (n == 0) return;
            float slot = plot.Width / n;
            for (int i = 0; i < n; i++)
            {
                var s = BarSliceCollection[i];
                float h = Math.Max(0, s.Value - MinScaleValue) * scale;
                var bar = new RectangleF(plot.Left + i * slot + slot * 0.1f, plot.Bottom - h, slot * 0.8f, h);
                if (bar.Width >= 1 && bar.Height >= 1)
                    using (var fill = new LinearGradientBrush(bar, s.Color, s.ColorGradient, LinearGradientMode.Horizontal))
                        g.FillRectangle(fill, bar);
                if (ShowBarSliceText && s.Text.Length > 0)
                {
                    // Written downwards under the bar, turned a quarter.
                    var state = g.Save();
                    g.TranslateTransform(plot.Left + (i + 0.5f) * slot + font.Height / 2f, plot.Bottom + 2);
                    g.RotateTransform(90);
                    g.DrawString(s.Text, font, Brushes.Black, 0, 0);
                    g.Restore(state);
                }
            }
        }
    }
}

namespace Microsoft.Tools.Graphs.Legends
{
    public class LegendEntry
    {
        public LegendEntry(Color color, string text) { Color = color; Text = text ?? ""; }

        public Color Color { get; set; }
        public string Text { get; set; }
    }

    public class LegendEntryCollection : Collection<LegendEntry> { }

    public class Legend : GraphBase
    {
        public Legend(Size size) : base(size) { }

        public LegendEntryCollection LegendEntryCollection { get; set; } = new LegendEntryCollection();

        internal override void Draw(Graphics g, Rectangle area)
        {
            var font = SystemFonts.DefaultFont;
            float y = area.Top + 4;
            g.DrawString(Text, font, Brushes.Black, area.Left + 4, y);
            y += font.Height + 4;
            foreach (var e in LegendEntryCollection)
            {
                using (var b = new SolidBrush(e.Color)) g.FillRectangle(b, area.Left + 6, y + 2, 10, 10);
                g.DrawString(e.Text, font, Brushes.Black, area.Left + 22, y);
                y += font.Height + 4;
            }
        }
    }
}
