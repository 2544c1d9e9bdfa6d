// Stand-in for CrystalDecisions.Windows.Forms.CrystalReportViewer, Crystal Reports' preview control.
// It shows the report it is given plainly: the parameter values above a read-only grid of the report's
// first table in sort-field order. Its Print and Export buttons print, or write to the file asked for,
// the report's plain text form (parameter values and every table's rows). Its namespace is not
// Crystal's CrystalDecisions.Windows.Forms: frmMain.LoadAndFileMenu.vb imports CrystalDecisions and names
// System.Windows.Forms as Windows.Forms, which such a namespace would hide.
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;

namespace CrystalDecisions.Viewer
{
    public class CrystalReportViewer : UserControl
    {
        readonly ToolStrip tools = new ToolStrip();
        readonly TextBox header = new TextBox();
        readonly DataGridView grid = new DataGridView();
        object reportSource;
        string[] printLines;
        int printLine;

        public CrystalReportViewer()
        {
            tools.Items.Add("Print", null, (s, e) => PrintReport());
            tools.Items.Add("Export", null, (s, e) => ExportReport());
            header.Multiline = true;
            header.ReadOnly = true;
            header.ScrollBars = ScrollBars.Vertical;
            header.Height = 48;
            header.Dock = DockStyle.Top;
            grid.Dock = DockStyle.Fill;
            grid.ReadOnly = true;
            grid.AllowUserToAddRows = false;
            grid.AllowUserToDeleteRows = false;
            grid.DataError += (s, e) => e.ThrowException = false;
            Controls.Add(grid);
            Controls.Add(header);
            Controls.Add(tools);
        }

        public object ReportSource
        {
            get { return reportSource; }
            set
            {
                reportSource = value;
                ShowReport();
            }
        }

        ReportDocument Report => reportSource as ReportDocument;

        void ShowReport()
        {
            ReportDocument report = Report;
            header.Text = report == null ? "" : report.ParameterText();
            var views = report == null ? null : report.Views();
            grid.DataSource = views == null || views.Count == 0 ? null : views[0];
        }

        public override void Refresh()
        {
            ShowReport();
            base.Refresh();
        }

        // Crystal's levels 1 (page width) and 2 (whole page) keep the normal size; larger values are percent.
        public void Zoom(int zoomLevel)
        {
            grid.Font = new Font(Font.FontFamily, zoomLevel >= 25 ? Font.Size * zoomLevel / 100f : Font.Size);
        }

        void ExportReport()
        {
            if (Report == null) return;
            using (var dialog = new SaveFileDialog())
            {
                dialog.Filter = "Text (*.txt)|*.txt|All files (*.*)|*.*";
                if (dialog.ShowDialog(this) == DialogResult.OK)
                    File.WriteAllText(dialog.FileName, Report.ToText());
            }
        }

        void PrintReport()
        {
            if (Report == null) return;
            using (var document = new PrintDocument())
            using (var dialog = new PrintDialog())
            {
                dialog.Document = document;
                if (dialog.ShowDialog(this) != DialogResult.OK) return;
                printLines = Report.ToText().Replace("\r\n", "\n").Split('\n');
                printLine = 0;
                document.PrintPage += PrintPage;
                document.Print();
            }
        }

        void PrintPage(object sender, PrintPageEventArgs e)
        {
            using (var font = new Font(FontFamily.GenericMonospace, 8))
            {
                float y = e.MarginBounds.Top;
                float height = font.GetHeight(e.Graphics);
                while (printLine < printLines.Length && y + height <= e.MarginBounds.Bottom)
                {
                    e.Graphics.DrawString(printLines[printLine], font, Brushes.Black, e.MarginBounds.Left, y);
                    printLine++;
                    y += height;
                }
                e.HasMorePages = printLine < printLines.Length;
            }
        }
    }
}
