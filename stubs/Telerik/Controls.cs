// Stand-in for Telerik WinControls: the single controls of Telerik.WinControls.UI (RadGridView with its columns
// and MasterTemplate, RadComboBox, RadPanel, RadLabel, RadCheckBox, RadListDataItem). Each is the nearest
// Windows Forms control: DataGridView, ComboBox, Panel, Label, CheckBox.
using System.ComponentModel;
using System.Windows.Forms;

namespace Telerik.WinControls.UI
{
    public enum ScrollState { AutoHide, AlwaysShow, AlwaysHide }

    public class RadGridView : DataGridView
    {
        public RadGridView()
        {
            MasterTemplate = new GridViewTemplate(this);
            SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            MultiSelect = false;
        }
        public GridViewTemplate MasterTemplate { get; }
        public bool AutoScroll { get; set; }
        public bool AutoSizeRows
        {
            get { return AutoSizeRowsMode != DataGridViewAutoSizeRowsMode.None; }
            set { AutoSizeRowsMode = value ? DataGridViewAutoSizeRowsMode.AllCells : DataGridViewAutoSizeRowsMode.None; }
        }
        public bool EnableHotTracking { get; set; }
        public bool ShowGroupPanel { get; set; }
    }

    /// <summary>The grid's settings and columns; it works on its grid.</summary>
    public class GridViewTemplate
    {
        readonly DataGridView grid;
        internal GridViewTemplate(DataGridView grid) { this.grid = grid; }

        public DataGridViewColumnCollection Columns { get { return grid.Columns; } }
        public bool AllowAddNewRow { get { return grid.AllowUserToAddRows; } set { grid.AllowUserToAddRows = value; } }
        public bool AllowDeleteRow { get { return grid.AllowUserToDeleteRows; } set { grid.AllowUserToDeleteRows = value; } }
        public bool AllowEditRow { get { return !grid.ReadOnly; } set { grid.ReadOnly = !value; } }
        public bool AllowRowResize { get { return grid.AllowUserToResizeRows; } set { grid.AllowUserToResizeRows = value; } }
        public bool ShowRowHeaderColumn { get { return grid.RowHeadersVisible; } set { grid.RowHeadersVisible = value; } }
        public bool EnableFiltering { get; set; }
        public bool EnableGrouping { get; set; }
        public ScrollState VerticalScrollState { get; set; }
    }

    /// <summary>A column bound to the field FieldName of the grid's data.</summary>
    public class GridViewDataColumn : DataGridViewTextBoxColumn
    {
        public string FieldName { get { return DataPropertyName; } set { DataPropertyName = value; } }
        public string FormatString { get { return DefaultCellStyle.Format; } set { DefaultCellStyle.Format = value; } }
        public bool IsVisible { get { return Visible; } set { Visible = value; } }
        public bool StretchVertically { get; set; }
    }

    public class GridViewTextBoxColumn : GridViewDataColumn { }

    public class GridViewDateTimeColumn : GridViewDataColumn { }

    public class RadComboBox : ComboBox, ISupportInitialize
    {
        public RadComboBox() { RootElement = new RadElement(); }
        public RadElement RootElement { get; }
        public new RadDropDownStyle DropDownStyle
        {
            get { return base.DropDownStyle == ComboBoxStyle.DropDownList ? RadDropDownStyle.DropDownList : RadDropDownStyle.DropDown; }
            set { base.DropDownStyle = value == RadDropDownStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown; }
        }
        /// <summary>An index past the items (such as 0 on an empty list, as the person screen sets it) selects nothing.</summary>
        public new int SelectedIndex
        {
            get { return base.SelectedIndex; }
            set { base.SelectedIndex = value < Items.Count ? value : -1; }
        }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>An entry of a Telerik list: a text with a value.</summary>
    public class RadListDataItem
    {
        public string Text { get; set; }
        public object Value { get; set; }
        public override string ToString() { return Text; }
    }

    public class RadPanel : Panel, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class RadLabel : Label, ISupportInitialize
    {
        public RadLabel() { RootElement = new RadElement(); }
        public RadElement RootElement { get; }
        public bool TextWrap { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class RadCheckBox : CheckBox, ISupportInitialize
    {
        public RadCheckBox() { RootElement = new RadElement(); }
        public RadElement RootElement { get; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}
