// Stand-in for CrystalDecisions.CrystalReports.Engine, the Crystal Reports report engine. Crystal is a
// renderer and is not rebuilt, and no .rpt layout is read: a report keeps the data source, parameter
// values, sort fields and log-on details the program sets, and has the sections, report objects and
// parameters the program names (made when first named). Its plain form, the tables' rows in
// sort-field order after the parameter values, is what the viewer shows, exports and prints.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Text;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class ReportDocument : Component
    {
        public ReportDocument()
        {
            Database = new Database();
            DataDefinition = new DataDefinition();
            ReportDefinition = new ReportDefinition();
        }

        public Database Database { get; }
        public DataDefinition DataDefinition { get; }
        public ReportDefinition ReportDefinition { get; }

        public void SetDataSource(DataSet dataSet)
        {
            Database.Tables.Load(dataSet == null ? new DataTable[0] : dataSet.Tables.Cast<DataTable>());
        }

        public void SetDataSource(DataTable dataTable)
        {
            Database.Tables.Load(dataTable == null ? new DataTable[0] : new[] { dataTable });
        }

        // Like Crystal's, a refresh drops the parameter values given so far.
        public virtual void Refresh()
        {
            foreach (ParameterFieldDefinition field in DataDefinition.ParameterFields)
                field.ApplyCurrentValues(new ParameterValues());
        }

        // Each table's rows, sorted on the sort fields that name its columns.
        internal List<DataView> Views()
        {
            var views = new List<DataView>();
            foreach (Table table in Database.Tables)
            {
                if (table.Data == null) continue;
                var view = new DataView(table.Data);
                var keys = new List<string>();
                foreach (SortField sort in DataDefinition.SortFields)
                    if (sort.Field != null && table.Data.Columns.Contains(sort.Field.Name))
                        keys.Add("[" + sort.Field.Name + "]" + (sort.SortDirection == SortDirection.DescendingOrder ? " DESC" : " ASC"));
                view.Sort = string.Join(", ", keys);
                views.Add(view);
            }
            return views;
        }

        internal string ParameterText()
        {
            var text = new StringBuilder();
            foreach (ParameterFieldDefinition field in DataDefinition.ParameterFields)
                text.AppendLine(field.Name + ": " + string.Join("; ", field.CurrentValues.Select(v => v.ToString())));
            return text.ToString();
        }

        internal static string CellText(object value)
        {
            if (value == null || value is DBNull) return "";
            if (value is byte[]) return "[image]";
            return Convert.ToString(value).Replace("\r\n", " ").Replace('\n', ' ').Replace('\r', ' ');
        }

        // The plain form written by export and print: parameter values, then each table as
        // columns padded to their widest cell.
        internal string ToText()
        {
            var text = new StringBuilder(ParameterText());
            foreach (DataView view in Views())
            {
                var columns = view.Table.Columns.Cast<DataColumn>().ToList();
                var rows = view.Cast<DataRowView>().Select(r => columns.Select(c => CellText(r[c.ColumnName])).ToArray()).ToList();
                var widths = columns.Select((c, i) => Math.Min(40, rows.Select(r => r[i].Length).Concat(new[] { c.ColumnName.Length }).Max())).ToArray();
                text.AppendLine();
                text.AppendLine(view.Table.TableName);
                text.AppendLine(string.Join(" | ", columns.Select((c, i) => c.ColumnName.PadRight(widths[i]))).TrimEnd());
                foreach (string[] row in rows)
                    text.AppendLine(string.Join(" | ", row.Select((cell, i) => cell.PadRight(widths[i]))).TrimEnd());
            }
            return text.ToString();
        }
    }

    public class ReportClass : ReportDocument
    {
        public virtual string ResourceName { get; set; } = "";
        public virtual bool NewGenerator { get; set; }
        public virtual string FullResourceName { get; set; } = "";
    }

    // A list of named parts; a part named (or indexed) that the list lacks is made then.
    public abstract class NamedParts<T> : IEnumerable where T : class
    {
        readonly List<T> parts = new List<T>();

        protected abstract T Make(string name);
        protected abstract string NameOf(T part);

        protected T ByName(string name)
        {
            T part = parts.FirstOrDefault(p => string.Equals(NameOf(p), name, StringComparison.OrdinalIgnoreCase));
            if (part == null) { part = Make(name); parts.Add(part); }
            return part;
        }

        protected T ByIndex(int index, string prefix)
        {
            while (parts.Count <= index) parts.Add(Make(prefix + (parts.Count + 1)));
            return parts[index];
        }

        public int Count => parts.Count;

        public IEnumerator GetEnumerator() => parts.GetEnumerator();
    }

    public class Database
    {
        public Tables Tables { get; } = new Tables();
    }

    public class Tables : IEnumerable
    {
        readonly List<Table> tables = new List<Table>();

        internal void Load(IEnumerable<DataTable> data)
        {
            tables.Clear();
            foreach (DataTable table in data)
            {
                var t = new Table(table.TableName);
                t.SetDataSource(table);
                tables.Add(t);
            }
        }

        public Table this[int index] => tables[index];

        public Table this[string name] => tables.First(t => string.Equals(t.Name, name, StringComparison.OrdinalIgnoreCase));

        public int Count => tables.Count;

        public IEnumerator GetEnumerator() => tables.GetEnumerator();
    }

    public class Table
    {
        TableLogOnInfo logOnInfo = new TableLogOnInfo();

        internal Table(string name)
        {
            Name = name;
            Fields = new DatabaseFieldDefinitions(this);
        }

        public string Name { get; }
        public DatabaseFieldDefinitions Fields { get; }
        internal DataTable Data { get; private set; }

        public TableLogOnInfo LogOnInfo => logOnInfo;

        public void ApplyLogOnInfo(TableLogOnInfo logOnInfo)
        {
            this.logOnInfo = logOnInfo;
        }

        public void SetDataSource(DataSet dataSet)
        {
            Data = dataSet == null || dataSet.Tables.Count == 0 ? null : dataSet.Tables[0];
        }

        public void SetDataSource(DataTable dataTable)
        {
            Data = dataTable;
        }
    }

    public class FieldDefinition
    {
        internal FieldDefinition(string name)
        {
            Name = name;
        }

        public string Name { get; }
    }

    public class DatabaseFieldDefinition : FieldDefinition
    {
        internal DatabaseFieldDefinition(string name) : base(name)
        {
        }
    }

    // The fields of a table are the columns of its data; a field the layout would hold but the data
    // lacks is made when named (a sort on it then leaves the rows as they are).
    public class DatabaseFieldDefinitions : IEnumerable
    {
        readonly Table table;

        internal DatabaseFieldDefinitions(Table table)
        {
            this.table = table;
        }

        IEnumerable<DataColumn> Columns => table.Data == null ? new DataColumn[0] : table.Data.Columns.Cast<DataColumn>();

        public DatabaseFieldDefinition this[int index] => new DatabaseFieldDefinition(Columns.ElementAt(index).ColumnName);

        public DatabaseFieldDefinition this[string name]
        {
            get
            {
                DataColumn column = Columns.FirstOrDefault(c => string.Equals(c.ColumnName, name, StringComparison.OrdinalIgnoreCase));
                return new DatabaseFieldDefinition(column == null ? name : column.ColumnName);
            }
        }

        public int Count => Columns.Count();

        public IEnumerator GetEnumerator() => Columns.Select(c => new DatabaseFieldDefinition(c.ColumnName)).GetEnumerator();
    }

    public class DataDefinition
    {
        public ParameterFieldDefinitions ParameterFields { get; } = new ParameterFieldDefinitions();
        public SortFields SortFields { get; } = new SortFields();
    }

    public class ParameterFieldDefinition : FieldDefinition, IParameterField
    {
        ParameterValues values = new ParameterValues();

        internal ParameterFieldDefinition(string name) : base(name)
        {
        }

        // A copy: adding to it changes the report only once it is applied.
        public ParameterValues CurrentValues
        {
            get
            {
                var copy = new ParameterValues();
                copy.AddRange(values);
                return copy;
            }
        }

        public void ApplyCurrentValues(ParameterValues currentValues)
        {
            values = new ParameterValues();
            if (currentValues != null) values.AddRange(currentValues);
        }
    }

    public class ParameterFieldDefinitions : NamedParts<ParameterFieldDefinition>
    {
        protected override ParameterFieldDefinition Make(string name) => new ParameterFieldDefinition(name);
        protected override string NameOf(ParameterFieldDefinition part) => part.Name;

        public ParameterFieldDefinition this[int index] => ByIndex(index, "Parameter");
        public ParameterFieldDefinition this[string name] => ByName(name);
    }

    public class SortField
    {
        public FieldDefinition Field { get; set; }
        public SortDirection SortDirection { get; set; } = SortDirection.AscendingOrder;
    }

    public class SortFields : NamedParts<SortField>
    {
        protected override SortField Make(string name) => new SortField();
        protected override string NameOf(SortField part) => part.Field?.Name;

        public SortField this[int index] => ByIndex(index, "");
    }

    public class ReportDefinition
    {
        public Sections Sections { get; } = new Sections();
    }

    public class Section
    {
        internal Section(string name)
        {
            Name = name;
        }

        public string Name { get; }
        public ReportObjects ReportObjects { get; } = new ReportObjects();
    }

    public class Sections : NamedParts<Section>
    {
        protected override Section Make(string name) => new Section(name);
        protected override string NameOf(Section part) => part.Name;

        public Section this[int index] => ByIndex(index, "Section");
        public Section this[string name] => ByName(name);
    }

    public class ObjectFormat
    {
        public bool EnableSuppress { get; set; }
    }

    public class ReportObject
    {
        internal ReportObject(string name, ReportObjectKind kind)
        {
            Name = name;
            Kind = kind;
        }

        public string Name { get; }
        public ReportObjectKind Kind { get; }
        public ObjectFormat ObjectFormat { get; } = new ObjectFormat();
    }

    public class SubreportObject : ReportObject
    {
        ReportDocument subreport;

        internal SubreportObject(string name) : base(name, ReportObjectKind.SubreportObject)
        {
        }

        public string SubreportName => Name;

        public ReportDocument OpenSubreport(string subreportName)
        {
            return subreport ?? (subreport = new ReportDocument());
        }
    }

    public class ReportObjects : NamedParts<ReportObject>
    {
        protected override ReportObject Make(string name) => new ReportObject(name, ReportObjectKind.TextObject);
        protected override string NameOf(ReportObject part) => part.Name;

        public ReportObject this[int index] => ByIndex(index, "Object");
        public ReportObject this[string name] => ByName(name);
    }
}
