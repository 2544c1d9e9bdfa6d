// Stand-in for MindFusion.Diagramming (the diagram model behind frmTreeView's DiagramView):
// a diagram that keeps its nodes (id, text, bounds) and the links between them, and the
// designer's option enums, which carry only the numbers the designer casts into them.
using System;
using System.Collections.Generic;
using System.Drawing;

namespace MindFusion.Diagramming
{
    public enum Behavior { }
    public enum HandlesStyle { }
    public enum ControlMouseAction { }
    public enum DelKeyAction { }
    public enum MouseButtonActions { }
    public enum ModificationStart { }
    public enum RestrictToBounds { }

    public class DiagramNode
    {
        public object Id { get; set; }
        public string Text { get; set; } = "";
        public RectangleF Bounds { get; set; }
    }

    public class DiagramLink
    {
        public DiagramLink(DiagramNode origin, DiagramNode destination) { Origin = origin; Destination = destination; }

        public DiagramNode Origin { get; }
        public DiagramNode Destination { get; }
    }

    public class Diagram
    {
        public List<DiagramNode> Nodes { get; } = new List<DiagramNode>();
        public List<DiagramLink> Links { get; } = new List<DiagramLink>();
        public RectangleF Bounds { get; set; } = new RectangleF(0, 0, 800, 600);
        public RestrictToBounds RestrictItemsToBounds { get; set; }

        internal event EventHandler Changed;
        internal void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);

        public DiagramNode FindNodeById(object id) => Nodes.Find(n => Equals(n.Id, id));

        public void ResizeToFitItems(float margin)
        {
            if (Nodes.Count == 0) return;
            RectangleF r = Nodes[0].Bounds;
            foreach (var n in Nodes) r = RectangleF.Union(r, n.Bounds);
            r.Inflate(margin, margin);
            Bounds = r;
            OnChanged();
        }
    }
}
