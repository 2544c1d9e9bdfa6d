using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Net;
using System.Text;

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
            var files = new List<KeyValuePair<string, string>>();
            AddFolder(files, familyPath + familyName, familyName + "/");
            AddFolder(files, Path.Combine(storePath, "logs"), "logs/");

            string zipFile = Path.Combine(storePath, familyName + "_" + DateTime.Now.ToString("yyyyMMdd_HHmmss") + ".zip");
            Zip.Write(zipFile, files);

            string url = Settings.Read("debugurl");
            if (url != "")
                using (var client = new WebClient())
                    client.UploadFile(url, zipFile);
            return zipFile;
        }

        private static void AddFolder(List<KeyValuePair<string, string>> files, string folder, string entry)
        {
            if (!Directory.Exists(folder)) return;
            foreach (string file in Directory.GetFiles(folder))
                files.Add(new KeyValuePair<string, string>(file, entry + Path.GetFileName(file)));
            foreach (string sub in Directory.GetDirectories(folder))
                AddFolder(files, sub, entry + Path.GetFileName(sub) + "/");
        }
    }

    // A plain zip writer: each file deflated, then the central directory (PKWARE APPNOTE 4.3).
    internal static class Zip
    {
        private static uint[] crcTable;

        public static void Write(string zipFile, List<KeyValuePair<string, string>> files)
        {
            using (var zip = new BinaryWriter(File.Create(zipFile)))
            {
                var central = new MemoryStream();
                var dir = new BinaryWriter(central);
                DateTime now = DateTime.Now;
                ushort time = (ushort)((now.Hour << 11) | (now.Minute << 5) | (now.Second / 2));
                ushort date = (ushort)(((now.Year - 1980) << 9) | (now.Month << 5) | now.Day);
                foreach (var file in files)
                {
                    byte[] data;
                    // The family database may be open in the program, so it is read shared.
                    using (var input = new FileStream(file.Key, FileMode.Open, FileAccess.Read, FileShare.ReadWrite | FileShare.Delete))
                    {
                        data = new byte[input.Length];
                        int read = 0;
                        while (read < data.Length) read += input.Read(data, read, data.Length - read);
                    }
                    var packed = new MemoryStream();
                    using (var deflate = new DeflateStream(packed, CompressionMode.Compress, true))
                        deflate.Write(data, 0, data.Length);
                    byte[] name = Encoding.UTF8.GetBytes(file.Value);
                    uint crc = Crc32(data);
                    uint offset = (uint)zip.BaseStream.Position;

                    zip.Write(0x04034b50u);
                    Header(zip, time, date, crc, (uint)packed.Length, (uint)data.Length, name.Length);
                    zip.Write(name);
                    packed.WriteTo(zip.BaseStream);

                    dir.Write(0x02014b50u);
                    dir.Write((ushort)20);
                    Header(dir, time, date, crc, (uint)packed.Length, (uint)data.Length, name.Length);
                    dir.Write((ushort)0); // comment
                    dir.Write((ushort)0); // disk
                    dir.Write((ushort)0); // internal attributes
                    dir.Write(0u);        // external attributes
                    dir.Write(offset);
                    dir.Write(name);
                }
                dir.Flush();
                uint dirOffset = (uint)zip.BaseStream.Position;
                central.WriteTo(zip.BaseStream);
                zip.Write(0x06054b50u);
                zip.Write((ushort)0);
                zip.Write((ushort)0);
                zip.Write((ushort)files.Count);
                zip.Write((ushort)files.Count);
                zip.Write((uint)central.Length);
                zip.Write(dirOffset);
                zip.Write((ushort)0);
            }
        }

        // The fields local and central headers share, from "version needed" to "extra length".
        private static void Header(BinaryWriter w, ushort time, ushort date, uint crc, uint packed, uint size, int nameLength)
        {
            w.Write((ushort)20);     // version needed: deflate
            w.Write((ushort)0x0800); // names are UTF-8
            w.Write((ushort)8);      // deflate
            w.Write(time);
            w.Write(date);
            w.Write(crc);
            w.Write(packed);
            w.Write(size);
            w.Write((ushort)nameLength);
            w.Write((ushort)0);
        }

        private static uint Crc32(byte[] data)
        {
            if (crcTable == null)
            {
                var table = new uint[256];
                for (uint n = 0; n < 256; n++)
                {
                    uint c = n;
                    for (int k = 0; k < 8; k++)
                        c = (c & 1) != 0 ? 0xEDB88320u ^ (c >> 1) : c >> 1;
                    table[n] = c;
                }
                crcTable = table;
            }
            uint crc = 0xFFFFFFFFu;
            foreach (byte b in data)
                crc = crcTable[(crc ^ b) & 0xFF] ^ (crc >> 8);
            return crc ^ 0xFFFFFFFFu;
        }
    }
}
