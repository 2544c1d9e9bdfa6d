// Stand-in for Telerik WinControls: the element and item base (Telerik.WinControls.RadElement, RadItem,
// ElementVisibility ...). Every Telerik item is shown through a plain Windows Forms ToolStripItem (its view),
// so menus, tool strips and status strips of Windows Forms lay it out, paint it and raise its Click.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Windows.Forms;

namespace Telerik.WinControls
{
    public enum ElementVisibility { Visible, Hidden, Collapsed }
    public enum RadAutoSizeMode { Auto, FitToAvailableSize, WrapAroundChildren }
    public enum RadDropDownStyle { DropDown, DropDownList }

    /// <summary>A part of a control. The designer sets its layout values; they are kept.</summary>
    public class RadElement
    {
        string text = "";
        ElementVisibility visibility = ElementVisibility.Visible;
        bool enabled = true;
        Padding margin = Padding.Empty;
        /// <summary>The element's parts, in the order the designer reaches them with GetChildAt.</summary>
        protected readonly List<RadElement> Children = new List<RadElement>();

        string name = "";
        public string Name { get { return name; } set { name = value ?? ""; OnChanged(); } }
        public virtual string Text { get { return text; } set { text = value ?? ""; OnChanged(); } }
        public ElementVisibility Visibility { get { return visibility; } set { visibility = value; OnChanged(); } }
        public bool Enabled { get { return enabled; } set { enabled = value; OnChanged(); } }
        public Padding Margin { get { return margin; } set { margin = value; OnChanged(); } }
        public Size MinSize { get; set; }
        public RadAutoSizeMode AutoSizeMode { get; set; }
        public bool StretchHorizontally { get; set; }
        public bool StretchVertically { get; set; }
        public Color ForeColor { get; set; }
        public ContentAlignment Alignment { get; set; }
        public bool CanFocus { get; set; }
        public bool Focusable { get; set; }

        public RadElement GetChildAt(int index) { return Children[index]; }

        protected virtual void OnChanged() { }
    }

    /// <summary>Something that holds items: told when its list changes.</summary>
    internal interface IItemsOwner { void ItemsChanged(); }

    /// <summary>An item of a menu, tool strip, status strip or panel bar.</summary>
    public class RadItem : RadElement
    {
        ToolStripItem view;
        Image image;
        TextImageRelation textImageRelation = TextImageRelation.ImageBeforeText;
        string toolTipText;

        public event EventHandler Click;

        /// <summary>The list this item is in.</summary>
        internal IItemsOwner Owner { get; set; }

        public Image Image { get { return image; } set { image = value; OnChanged(); } }
        public TextImageRelation TextImageRelation { get { return textImageRelation; } set { textImageRelation = value; OnChanged(); } }
        public string ToolTipText { get { return toolTipText; } set { toolTipText = value; OnChanged(); } }

        /// <summary>The Windows Forms item that shows this one; made on first use.</summary>
        internal ToolStripItem View
        {
            get
            {
                if (view == null)
                {
                    view = CreateView();
                    view.Click += (s, e) => OnClick(e);
                    UpdateView(view);
                }
                return view;
            }
        }

        /// <summary>The view if it has been made, else null.</summary>
        internal ToolStripItem ViewIfMade { get { return view; } }

        protected virtual ToolStripItem CreateView() { return new ToolStripButton(); }

        protected virtual void UpdateView(ToolStripItem v)
        {
            v.Name = Name;
            v.Text = Text;
            v.Image = image;
            v.TextImageRelation = textImageRelation;
            v.ToolTipText = toolTipText;
            v.Enabled = Enabled;
            v.Available = Visibility == ElementVisibility.Visible;
            if (Margin != Padding.Empty) v.Margin = Margin;
        }

        protected override void OnChanged() { if (view != null) UpdateView(view); }

        protected virtual void OnClick(EventArgs e) { Click?.Invoke(this, e); }

        /// <summary>Views of the given items, for a Windows Forms item list.</summary>
        internal static ToolStripItem[] Views(IEnumerable<RadItem> items)
        {
            var list = new List<ToolStripItem>();
            foreach (var i in items) list.Add(i.View);
            return list.ToArray();
        }
    }

    /// <summary>The Items of a Telerik control or item; tells its owner of every change.</summary>
    public class RadItemCollection : Collection<RadItem>
    {
        readonly IItemsOwner owner;
        internal RadItemCollection(IItemsOwner owner) { this.owner = owner; }

        public void AddRange(params RadItem[] items)
        {
            foreach (var i in items) Items.Add(Own(i));
            owner.ItemsChanged();
        }

        RadItem Own(RadItem item) { item.Owner = owner; return item; }

        protected override void InsertItem(int index, RadItem item) { base.InsertItem(index, Own(item)); owner.ItemsChanged(); }
        protected override void SetItem(int index, RadItem item) { base.SetItem(index, Own(item)); owner.ItemsChanged(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); owner.ItemsChanged(); }
        protected override void ClearItems() { base.ClearItems(); owner.ItemsChanged(); }
    }
}
