// Stand-in for the external family tree viewer td\wftd.exe that View > Family Tree starts on the GEDCOM file it
// writes (wintree.ged). It draws no tree: it shows the file's path as its title and the file's people, one a line.
using System;
using System.IO;
using System.Text;
using System.Windows.Forms;

static class Program
{
    [STAThread]
    static void Main(string[] args)
    {
        string file = string.Join(" ", args).Trim('"');
        var list = new ListBox { Dock = DockStyle.Fill };
        // Each person is a level-0 INDI record; its first level-1 NAME line gives the name ("Given /Surname/").
        bool person = false;
        foreach (string text in File.ReadAllLines(file, Encoding.Default))
        {
            string line = text.Trim();
            if (line.StartsWith("0 ")) person = line.EndsWith(" INDI");
            else if (person && line.StartsWith("1 NAME "))
            {
                list.Items.Add(line.Substring(7).Replace("/", "").Trim());
                person = false;
            }
        }
        var form = new Form { Text = "wftd: " + file, Width = 500, Height = 400 };
        form.Controls.Add(list);
        Application.Run(form);
    }
}
