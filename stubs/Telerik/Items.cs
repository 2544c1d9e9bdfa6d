// Stand-in for Telerik WinControls: the menu and tool strip items of Telerik.WinControls.UI (RadMenuItem,
// RadButtonElement, separators, labels, drop-down buttons, the menu combo item). Each shows through the nearest
// Windows Forms item: ToolStripMenuItem, ToolStripButton, ToolStripSeparator, ToolStripLabel,
// ToolStripDropDownButton, ToolStripComboBox.
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Telerik.WinControls.UI
{
    public enum RadDirection { Left, Right, Up, Down }

    public class RadMenuItem : RadItem, IItemsOwner
    {
        public RadMenuItem() { Items = new RadItemCollection(this); }
        public RadItemCollection Items { get; }
        public RadDirection PopupDirection { get; set; }

        protected override ToolStripItem CreateView()
        {
            var v = new ToolStripMenuItem();
            v.DropDownItems.AddRange(Views(Items));
            return v;
        }
        void IItemsOwner.ItemsChanged() { DropDownItemsChanged(this, Items); }

        /// <summary>Puts the items into the drop-down of the item's view, once the view exists.</summary>
        internal static void DropDownItemsChanged(RadItem owner, RadItemCollection items)
        {
            var v = owner.ViewIfMade as ToolStripDropDownItem;
            if (v == null) return;
            v.DropDownItems.Clear();
            v.DropDownItems.AddRange(Views(items));
        }
    }

    public class RadMenuSeparatorItem : RadItem
    {
        protected override ToolStripItem CreateView() { return new ToolStripSeparator(); }
    }

    public class RadToolStripSeparatorItem : RadItem
    {
        protected override ToolStripItem CreateView() { return new ToolStripSeparator(); }
    }

    public class RadButtonItem : RadItem { }

    public class RadButtonElement : RadButtonItem
    {
        public bool ShowBorder { get; set; }
    }

    public class RadLabelElement : RadItem
    {
        public bool TextWrap { get; set; }
        // a status label, so that RadStatusStrip.SetSpring can reach it
        protected override ToolStripItem CreateView() { return new ToolStripStatusLabel(); }
    }

    public class RadToolStripLabelElement : RadItem
    {
        protected override ToolStripItem CreateView() { return new ToolStripLabel(); }
    }

    /// <summary>The part of a drop-down button that holds its arrow.</summary>
    public class DropDownEditorLayoutPanel : RadElement
    {
        public bool ExpandArrow { get; set; }
    }

    public class RadDropDownButtonElement : RadItem, IItemsOwner
    {
        public RadDropDownButtonElement()
        {
            Items = new RadItemCollection(this);
            // the designer reaches the arrow part as the second part
            Children.Add(new RadElement());
            Children.Add(new DropDownEditorLayoutPanel());
        }
        public RadItemCollection Items { get; }
        public Size ArrowButtonMinSize { get; set; }
        public RadDirection DropDownDirection { get; set; }
        public bool ExpandArrowButton { get; set; }
        public bool HasTwoColumnDropDown { get; set; }

        protected override ToolStripItem CreateView()
        {
            var v = new ToolStripDropDownButton();
            v.DropDownItems.AddRange(Views(Items));
            return v;
        }
        void IItemsOwner.ItemsChanged() { RadMenuItem.DropDownItemsChanged(this, Items); }
    }

    public class RadApplicationMenuButtonElement : RadDropDownButtonElement { }

    /// <summary>The combo box part of a RadMenuComboItem. Its values are kept; nothing reads them.</summary>
    public class RadComboBoxElement : RadElement, ISupportInitialize
    {
        public int ArrowButtonMinWidth { get; set; }
        public object DefaultValue { get; set; }
        public RadElement EditorElement { get; set; }
        public string FormatString { get; set; }
        public object MaxValue { get; set; }
        public object MinValue { get; set; }
        public object NullValue { get; set; }
        public int OwnerOffset { get; set; }
        public object Value { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class RadMenuComboItem : RadItem
    {
        public RadMenuComboItem()
        {
            ComboBoxElement = new RadComboBoxElement();
            // the designer reaches the combo box as the fourth part, after fill, border and text
            Children.Add(new RadElement());
            Children.Add(new RadElement());
            Children.Add(new RadElement());
            Children.Add(ComboBoxElement);
        }
        public RadComboBoxElement ComboBoxElement { get; }
        protected override ToolStripItem CreateView() { return new ToolStripComboBox(); }
    }

    /// <summary>A row of a RadToolStrip; RadToolStrip shows the buttons of its tool strip items.</summary>
    public class RadToolStripElement : RadItem, IItemsOwner
    {
        public RadToolStripElement() { Items = new RadItemCollection(this); }
        public RadItemCollection Items { get; }
        void IItemsOwner.ItemsChanged() { Owner?.ItemsChanged(); }
    }

    /// <summary>One tool bar inside a RadToolStripElement row.</summary>
    public class RadToolStripItem : RadItem, IItemsOwner
    {
        public RadToolStripItem() { Items = new RadItemCollection(this); }
        public RadItemCollection Items { get; }
        public string Class { get; set; }
        public string Key { get; set; }
        void IItemsOwner.ItemsChanged() { Owner?.ItemsChanged(); }
    }
}
