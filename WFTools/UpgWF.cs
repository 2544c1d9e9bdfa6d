using System;
using System.IO;
using Microsoft.Win32;

namespace WFTools
{
    // Brings the families of the earlier version (7) into this version's family folder.
    // A family is a folder holding a database named after it (Smith\Smith.ge7) beside its
    // images\, multimedia\ and files\ folders. Every such folder that the family folder does not
    // hold yet is copied in whole; a family already there is left as it is.
    public class UpgWF
    {
        // Set by the menu "Import WF7" so the earlier version counts as present. At first start it
        // is left false and exeupdate sets it when it finds the earlier version's family folder.
        public bool version7aviable;

        // This version's family folder (the "familypath" setting, as main.vb reads it) and the
        // earlier version's ("wf7familypath", else the first older family location that exists).
        public string familypath;
        public string wf7familypath;

        public UpgWF()
        {
            string personal = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            familypath = Settings.Read("familypath");
            if (familypath == "")
                familypath = Path.Combine(Path.Combine(personal, "RalnoRia"), "family");

            wf7familypath = Settings.Read("wf7familypath");
            if (wf7familypath == "")
            {
                // The places main.vb looks for families an earlier install left.
                string[] older = {
                    Path.Combine(Path.Combine(personal, "RalnoRia"), "family"),
                    Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "family"),
                    @"c:\Users\Public\RalnoRia\family" };
                foreach (string folder in older)
                    if (Directory.Exists(folder) && !SameFolder(folder, familypath))
                    {
                        wf7familypath = folder;
                        break;
                    }
            }
        }

        public void exeupdate()
        {
            if (!version7aviable)
                version7aviable = wf7familypath != "" && Directory.Exists(wf7familypath);
            if (!version7aviable || !Directory.Exists(wf7familypath) || SameFolder(wf7familypath, familypath))
                return;

            Directory.CreateDirectory(familypath);
            foreach (string family in Directory.GetDirectories(wf7familypath))
            {
                string name = Path.GetFileName(family);
                if (!File.Exists(Path.Combine(family, name + ".ge7")))
                    continue;
                string target = Path.Combine(familypath, name);
                if (!Directory.Exists(target))
                    CopyFolder(family, target);
            }
        }

        private static void CopyFolder(string source, string target)
        {
            Directory.CreateDirectory(target);
            foreach (string file in Directory.GetFiles(source))
                File.Copy(file, Path.Combine(target, Path.GetFileName(file)), false);
            foreach (string folder in Directory.GetDirectories(source))
                CopyFolder(folder, Path.Combine(target, Path.GetFileName(folder)));
        }

        private static bool SameFolder(string a, string b)
        {
            char[] ends = { '\\', '/' };
            return string.Equals(Path.GetFullPath(a).TrimEnd(ends), Path.GetFullPath(b).TrimEnd(ends), StringComparison.OrdinalIgnoreCase);
        }
    }

    // The program's settings: values of HKCU\SOFTWARE\RalnoRia\2009, where main.vb keeps them.
    internal static class Settings
    {
        public static string Read(string name)
        {
            try
            {
                using (RegistryKey key = Registry.CurrentUser.OpenSubKey(@"SOFTWARE\RalnoRia\2009"))
                    return key == null ? "" : Convert.ToString(key.GetValue(name, ""));
            }
            catch (Exception)
            {
                return "";
            }
        }
    }
}
