// Stand-in for Telerik WinControls: RadMenu, RadToolStrip and RadStatusStrip of Telerik.WinControls.UI, and the
// Office2007Silver theme of Telerik.WinControls.Themes. The strips are the Windows Forms MenuStrip, ToolStrip and
// StatusStrip showing the views of their Telerik items. Themes change nothing.
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace Telerik.WinControls.UI
{
    public enum RadStatusBarLayoutStyle { Stack, Overflow }

    public class RadMenu : MenuStrip, ISupportInitialize, IItemsOwner
    {
        public RadMenu() { Items = new RadItemCollection(this); }
        public new RadItemCollection Items { get; }
        public string ThemeName { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        void IItemsOwner.ItemsChanged()
        {
            base.Items.Clear();
            base.Items.AddRange(RadItem.Views(Items));
        }
    }

    /// <summary>Shows, in one Windows Forms tool strip, the items of every tool bar of every row.</summary>
    public class RadToolStrip : ToolStrip, ISupportInitialize, IItemsOwner
    {
        public RadToolStrip()
        {
            Items = new RadItemCollection(this);
            RootElement = new RadElement();
        }
        public new RadItemCollection Items { get; }
        public RadElement RootElement { get; }
        public string ThemeName { get; set; }
        public bool AllowDragging { get; set; }
        public bool AllowFloating { get; set; }
        public bool ShowOverFlowButton { get { return CanOverflow; } set { CanOverflow = value; } }

        public new Orientation Orientation
        {
            get { return base.Orientation; }
            set { LayoutStyle = value == Orientation.Horizontal ? ToolStripLayoutStyle.HorizontalStackWithOverflow : ToolStripLayoutStyle.VerticalStackWithOverflow; }
        }

        public void BeginInit() { }
        public void EndInit() { }

        void IItemsOwner.ItemsChanged()
        {
            var shown = new List<RadItem>();
            AddButtons(Items, shown);
            base.Items.Clear();
            base.Items.AddRange(RadItem.Views(shown));
        }

        static void AddButtons(IEnumerable<RadItem> items, List<RadItem> shown)
        {
            foreach (var i in items)
            {
                if (i is RadToolStripElement) AddButtons(((RadToolStripElement)i).Items, shown);
                else if (i is RadToolStripItem) AddButtons(((RadToolStripItem)i).Items, shown);
                else shown.Add(i);
            }
        }
    }

    public class RadStatusStrip : StatusStrip, ISupportInitialize, IItemsOwner
    {
        public RadStatusStrip() { Items = new RadItemCollection(this); }
        public new RadItemCollection Items { get; }
        public new RadStatusBarLayoutStyle LayoutStyle { get; set; }
        public string ThemeName { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>A sprung item takes the room left over in the strip.</summary>
        public void SetSpring(RadItem item, bool spring)
        {
            var label = item.View as ToolStripStatusLabel;
            if (label != null) label.Spring = spring;
        }

        void IItemsOwner.ItemsChanged()
        {
            base.Items.Clear();
            base.Items.AddRange(RadItem.Views(Items));
        }
    }
}

namespace Telerik.WinControls.Themes
{
    /// <summary>The Office 2007 silver theme: a designer component that changes nothing here.</summary>
    public class Office2007SilverTheme : Component { }
}
