// Stand-in for Telerik WinControls: RadPanelBar and RadPanelBarGroupElement of Telerik.WinControls.UI (the side
// bar). The bar is a Windows Forms Panel with one group under the other; a group is a caption button over its
// ContentPanel, which lists the group's items as links. Clicking a caption selects that group, opens or closes
// it and raises PanelBarGroupSelected.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Telerik.WinControls.UI
{
    public enum CaptionButtonPositions { Left, Right }

    public class PanelBarGroupEventArgs : EventArgs
    {
        public PanelBarGroupEventArgs(RadPanelBarGroupElement group) { Group = group; }
        public RadPanelBarGroupElement Group { get; }
    }

    public delegate void PanelBarGroupEventHandler(object sender, PanelBarGroupEventArgs args);

    public class RadPanelBar : Panel, ISupportInitialize, IItemsOwner
    {
        public RadPanelBar()
        {
            Items = new RadItemCollection(this);
            AutoScroll = true;
        }
        public RadItemCollection Items { get; }
        public string Caption { get; set; }
        public Font CaptionTextFont { get; set; }
        public string ThemeName { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        public event PanelBarGroupEventHandler PanelBarGroupSelected;

        void IItemsOwner.ItemsChanged()
        {
            Controls.Clear();
            // docked to the top: the last one added goes on top, so add them from the end
            for (int i = Items.Count - 1; i >= 0; i--)
            {
                var group = Items[i] as RadPanelBarGroupElement;
                if (group != null) Controls.Add(group.Box);
            }
        }

        internal void OnCaptionClick(RadPanelBarGroupElement group)
        {
            foreach (var i in Items)
            {
                var g = i as RadPanelBarGroupElement;
                if (g != null) g.Selected = g == group;
            }
            group.Expanded = !group.Expanded;
            PanelBarGroupSelected?.Invoke(this, new PanelBarGroupEventArgs(group));
        }
    }

    public class RadPanelBarGroupElement : RadItem, IItemsOwner
    {
        readonly Button caption = new Button();
        readonly ToolStrip links = new ToolStrip();
        bool expanded;

        /// <summary>What the bar shows for this group: the caption over the content panel.</summary>
        internal readonly Panel Box = new Panel();

        public RadPanelBarGroupElement()
        {
            Items = new RadItemCollection(this);
            ContentPanel = new Panel { Dock = DockStyle.Top, Visible = false };
            links.Dock = DockStyle.Fill;
            links.GripStyle = ToolStripGripStyle.Hidden;
            links.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow;
            ContentPanel.Controls.Add(links);
            ContentPanel.SizeChanged += (s, e) => Fit();
            caption.Dock = DockStyle.Top;
            caption.FlatStyle = FlatStyle.Flat;
            caption.TextAlign = ContentAlignment.MiddleLeft;
            caption.Click += (s, e) => (Owner as RadPanelBar)?.OnCaptionClick(this);
            Box.Dock = DockStyle.Top;
            Box.Controls.Add(ContentPanel);
            Box.Controls.Add(caption);
            Fit();
        }

        public RadItemCollection Items { get; }
        public Panel ContentPanel { get; }
        public string Caption { get { return caption.Text; } set { caption.Text = value; } }
        public CaptionButtonPositions CaptionButtonPosition { get; set; }
        public bool Selected { get; set; }
        public bool Expanded { get { return expanded; } set { expanded = value; ContentPanel.Visible = value; Fit(); } }
        public Image GroupCollapseExplorerBarImage { get; set; }
        public Image GroupCollapseVSImage { get; set; }
        public Image GroupExpandExplorerBarImage { get; set; }
        public Image GroupExpandVSImage { get; set; }

        void Fit() { Box.Height = caption.Height + (expanded ? ContentPanel.Height : 0); }

        void IItemsOwner.ItemsChanged()
        {
            links.Items.Clear();
            links.Items.AddRange(Views(Items));
        }
    }
}
