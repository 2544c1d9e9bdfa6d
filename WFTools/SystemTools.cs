using System.Security.Cryptography;
using System.Text;

namespace WFTools
{
    // Encrypts and decrypts the trial date kept in the registry: TripleDES in CBC mode,
    // with the 24-byte key and 8-byte IV that the caller hands in.
    public class SystemTools
    {
        public byte[] Encrypt(string text, byte[] key, byte[] iv)
        {
            using (TripleDES des = TripleDES.Create())
            using (ICryptoTransform transform = des.CreateEncryptor(key, iv))
            {
                byte[] data = Encoding.UTF8.GetBytes(text);
                return transform.TransformFinalBlock(data, 0, data.Length);
            }
        }

        public string Decrypt(byte[] data, byte[] key, byte[] iv)
        {
            using (TripleDES des = TripleDES.Create())
            using (ICryptoTransform transform = des.CreateDecryptor(key, iv))
            {
                return Encoding.UTF8.GetString(transform.TransformFinalBlock(data, 0, data.Length));
            }
        }
    }
}
