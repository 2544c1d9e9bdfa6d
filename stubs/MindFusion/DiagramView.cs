// Stand-in for MindFusion.Diagramming.WinForms.DiagramView, the control on frmTreeView: it paints
// the diagram's links as lines and its nodes as boxes with their text, zooms (ZoomFactor in percent,
// 1 to 500) and shows a print preview of the diagram.
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace MindFusion.Diagramming.WinForms
{
    public class PrintOptions
    {
        public string DocumentName { get; set; } = "";
    }

    public class DiagramView : Control
    {
        Diagram diagram;
        float zoom = 100;
        PointF origin;

        public DiagramView()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
            Diagram = new Diagram();
        }

        public event EventHandler ZoomFactorChanged;

        public Diagram Diagram
        {
            get => diagram;
            set
            {
                if (diagram != null) diagram.Changed -= OnDiagramChanged;
                diagram = value;
                diagram.Changed += OnDiagramChanged;
                Invalidate();
            }
        }

        public PrintOptions PrintOptions { get; } = new PrintOptions();
        public bool AutoScroll { get; set; }
        public float AutoScrollAmount { get; set; }
        public Behavior Behavior { get; set; }
        public HandlesStyle ControlHandlesStyle { get; set; }
        public ControlMouseAction ControlMouseAction { get; set; }
        public DelKeyAction DelKeyAction { get; set; }
        public MouseButtonActions MiddleButtonActions { get; set; }
        public MouseButtonActions RightButtonActions { get; set; }
        public ModificationStart ModificationStart { get; set; }

        public float ZoomFactor
        {
            get => zoom;
            set
            {
                float z = Math.Max(1, Math.Min(500, value));
                if (z == zoom) return;
                zoom = z;
                Invalidate();
                ZoomFactorChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public void ZoomIn() => ZoomFactor = zoom + 10;
        public void ZoomOut() => ZoomFactor = zoom - 10;
        public void ZoomToFit() => ZoomToRect(diagram.Bounds);

        public void ZoomToRect(RectangleF r)
        {
            if (r.Width <= 0 || r.Height <= 0) return;
            ZoomFactor = 100 * Math.Min(ClientSize.Width / r.Width, ClientSize.Height / r.Height);
            float s = zoom / 100;
            origin = new PointF(r.X + r.Width / 2 - ClientSize.Width / s / 2, r.Y + r.Height / 2 - ClientSize.Height / s / 2);
            Invalidate();
        }

        public RectangleF ClientToDoc(Rectangle r)
        {
            float s = zoom / 100;
            return new RectangleF(origin.X + r.X / s, origin.Y + r.Y / s, r.Width / s, r.Height / s);
        }

        public void PrintPreview()
        {
            using (var doc = new PrintDocument { DocumentName = PrintOptions.DocumentName })
            using (var dlg = new PrintPreviewDialog { Document = doc })
            {
                doc.PrintPage += (o, e) =>
                {
                    RectangleF b = diagram.Bounds;
                    float s = Math.Min(e.MarginBounds.Width / b.Width, e.MarginBounds.Height / b.Height);
                    e.Graphics.TranslateTransform(e.MarginBounds.X, e.MarginBounds.Y);
                    e.Graphics.ScaleTransform(s, s);
                    e.Graphics.TranslateTransform(-b.X, -b.Y);
                    Draw(e.Graphics);
                };
                dlg.ShowDialog(FindForm());
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            e.Graphics.Clear(BackColor);
            e.Graphics.ScaleTransform(zoom / 100, zoom / 100);
            e.Graphics.TranslateTransform(-origin.X, -origin.Y);
            Draw(e.Graphics);
            base.OnPaint(e);
        }

        void Draw(Graphics g)
        {
            foreach (var l in diagram.Links)
                g.DrawLine(Pens.Black, Center(l.Origin.Bounds), Center(l.Destination.Bounds));
            using (var format = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
                foreach (var n in diagram.Nodes)
                {
                    g.FillRectangle(Brushes.White, n.Bounds);
                    g.DrawRectangle(Pens.Black, n.Bounds.X, n.Bounds.Y, n.Bounds.Width, n.Bounds.Height);
                    g.DrawString(n.Text, Font, Brushes.Black, n.Bounds, format);
                }
        }

        static PointF Center(RectangleF r) => new PointF(r.X + r.Width / 2, r.Y + r.Height / 2);

        void OnDiagramChanged(object sender, EventArgs e) => Invalidate();
    }
}
