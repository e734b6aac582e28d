/*
 * Holds string data decoded once from an embedded resource and reads length-prefixed UTF-16
 * strings from it by byte offset. The static constructor loads the resource whose name is the
 * assembly name written twice and passes it through ResourceDecoder, so ResourceBytes is filled
 * before the first ReadPackedString call.
 */
using PrisaRo;
using System.Reflection;
using System.Data;
using System.Data.SqlClient;

namespace App
{
    internal class StringTable
    {
        internal static readonly byte[] ResourceBytes;
        static StringTable()
        {
            if (ResourceBytes == null)
            {
                var assembly = Assembly.GetExecutingAssembly();
                var stream = assembly.GetManifestResourceStream(assembly.GetName().Name + assembly.GetName().Name);
                ResourceBytes = ResourceDecoder.DecodeResource(stream);
            }
        }
        
        internal static string ReadPackedString(int offset)
        {
            int length = 0;
            // The length prefix takes 1, 2 or 4 bytes. With the top bit clear it is a 7-bit
            // length. With the top bits 10 it is a 14-bit length, so 0x81 0x04 gives (1<<8)|4 =
            // 260. With the top bits 11 it is a 30-bit length. The length counts bytes, not
            // characters.
            if ((ResourceBytes[offset] & 0x80) == 0)
            {
                length = ResourceBytes[offset];
                offset += 1;
            }
            else if ((ResourceBytes[offset] & 0x40) == 0)
            {
                length = (ResourceBytes[offset] & ~0x80) << 8;
                length |= ResourceBytes[offset + 1];
                offset += 2;
            }
            else
            {
                length = (ResourceBytes[offset] & ~0xc0) << 24;
                length |= ResourceBytes[offset + 1] << 16;
                length |= ResourceBytes[offset + 2] << 8;
                length |= ResourceBytes[offset + 3];
                offset += 4;
            }
            if (length < 1)
                return string.Empty;
            var text = System.Text.Encoding.Unicode.GetString(ResourceBytes, offset, length);
            // Interning makes equal strings returned by any call share one instance.
            return string.Intern(text);
        }
    }
}
