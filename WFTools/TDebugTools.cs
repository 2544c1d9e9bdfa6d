using System;
using System.IO;
using System.Net;
using ICSharpCode.SharpZipLib.Zip;

namespace WFTools
{
    // "Send log and database": packs a family folder and the program's logs into one zip in the
    // store folder, for support. The zip is sent only when the setting "debugurl" names an
    // address (an HTTP upload to it); otherwise it stays in the store folder to be passed on.
    public class TDebugTools
    {
        private readonly string familyPath;
        private readonly string storePath;

        // familyPath is the folder that holds the families (ending in a separator, as the program
        // keeps it); storePath holds logs\.
        public TDebugTools(string familyPath, string storePath)
        {
            this.familyPath = familyPath;
            this.storePath = storePath;
        }

        // Returns the path of the zip: <store>\<family>_yyyyMMdd_HHmmss.zip, holding the family's
        // folder under <family>/ and the logs under logs/.
        public string sendfamilyandlog(string familyName)
        {
            string zipFile = Path.Combine(storePath, familyName + "_" + DateTime.Now.ToString("yyyyMMdd_HHmmss") + ".zip");
            using (var zip = new ZipOutputStream(File.Create(zipFile)))
            {
                AddFolder(zip, familyPath + familyName, familyName + "/");
                AddFolder(zip, Path.Combine(storePath, "logs"), "logs/");
            }

            string url = Settings.Read("debugurl");
            if (url != "")
                using (var client = new WebClient())
                    client.UploadFile(url, zipFile);
            return zipFile;
        }

        private static void AddFolder(ZipOutputStream zip, string folder, string entry)
        {
            if (!Directory.Exists(folder)) return;
            foreach (string file in Directory.GetFiles(folder))
            {
                zip.PutNextEntry(new ZipEntry(entry + Path.GetFileName(file)));
                // The family database may be open in the program, so it is read shared.
                using (var input = new FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite | FileShare.Delete))
                    input.CopyTo(zip);
            }
            foreach (string sub in Directory.GetDirectories(folder))
                AddFolder(zip, sub, entry + Path.GetFileName(sub) + "/");
        }
    }
}
