// Stand-in for MindFusion.Diagramming.Layout: the layouts frmTreeView offers. Each places the
// diagram's nodes plainly in rows by level (a node sits one level below the node linking to it);
// TreeLayout and TopologicalLayout turn the rows to their Direction. Progress is told per row.
using System;
using System.Collections.Generic;
using System.Drawing;

namespace MindFusion.Diagramming.Layout
{
    public delegate void LayoutProgress(int current, int total);

    public enum Direction { Straight, Reversed }
    public enum TreeLayoutDirections { TopToBottom, BottomToTop, LeftToRight, RightToLeft }
    public enum TreeLayoutLinkType { }
    public enum TreeLayoutType { }

    public abstract class PlainLayout
    {
        public bool KeepGroupLayout { get; set; }
        public LayoutProgress Progress { get; set; }

        protected virtual float Gap => 20;
        protected virtual TreeLayoutDirections Flow => TreeLayoutDirections.TopToBottom;

        public void Arrange(Diagram diagram)
        {
            var level = new Dictionary<DiagramNode, int>();
            foreach (var n in diagram.Nodes) level[n] = 0;
            // Longest path from a root; at most one pass per node, so cycles end.
            for (int pass = 0; pass < diagram.Nodes.Count; pass++)
            {
                bool moved = false;
                foreach (var l in diagram.Links)
                    if (level.ContainsKey(l.Origin) && level.ContainsKey(l.Destination)
                        && level[l.Destination] <= level[l.Origin])
                    { level[l.Destination] = level[l.Origin] + 1; moved = true; }
                if (!moved) break;
            }
            int rows = 0;
            foreach (var v in level.Values) rows = Math.Max(rows, v + 1);
            bool across = Flow == TreeLayoutDirections.LeftToRight || Flow == TreeLayoutDirections.RightToLeft;
            bool back = Flow == TreeLayoutDirections.BottomToTop || Flow == TreeLayoutDirections.RightToLeft;

            float depth = 0;
            for (int row = 0; row < rows; row++)
            {
                float along = 0, thick = 0;
                foreach (var n in diagram.Nodes)
                {
                    if (level[n] != row) continue;
                    SizeF s = n.Bounds.Size.IsEmpty ? new SizeF(30, 15) : n.Bounds.Size;
                    float w = across ? s.Height : s.Width, h = across ? s.Width : s.Height;
                    float d = back ? -depth - h : depth;
                    n.Bounds = across ? new RectangleF(d, along, s.Width, s.Height) : new RectangleF(along, d, s.Width, s.Height);
                    along += w + Gap;
                    thick = Math.Max(thick, h);
                }
                depth += thick + Gap;
                Progress?.Invoke(row + 1, rows);
            }
            diagram.OnChanged();
        }
    }

    public class AnnealLayout : PlainLayout { }
    public class CircularLayout : PlainLayout { }
    public class FlowchartLayout : PlainLayout { }
    public class GridLayout : PlainLayout { }
    public class LayeredLayout : PlainLayout { }
    public class OrthogonalLayout : PlainLayout { }
    public class OrthogonalRouter : PlainLayout { }
    public class SpringLayout : PlainLayout { }
    public class SwimlaneLayout : PlainLayout { }

    public class TopologicalLayout : PlainLayout
    {
        public Direction Direction { get; set; }

        protected override TreeLayoutDirections Flow =>
            Direction == Direction.Reversed ? TreeLayoutDirections.RightToLeft : TreeLayoutDirections.LeftToRight;
    }

    public class TreeLayout : PlainLayout
    {
        public TreeLayoutDirections Direction { get; set; }
        public TreeLayoutType Type { get; set; }
        public TreeLayoutLinkType LinkStyle { get; set; }
        public bool CompactAssistants { get; set; }
        public float LevelDistance { get; set; } = 20;

        protected override float Gap => LevelDistance;
        protected override TreeLayoutDirections Flow => Direction;
    }
}
