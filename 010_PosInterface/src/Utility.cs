/*
 * Static helpers converting between hexadecimal text, byte arrays and character codes. HexToBin
 * packs two hex digits into each byte, high nibble first, and accepts either letter case. BinToHex
 * and ByteArrayToString both turn bytes back into two digits each, the first in uppercase and the
 * second in lowercase. Ascii2Hex writes the numeric code of each character in lowercase hex.
 * Hex2Str decodes the bytes from HexToBin as UTF-16 text.
 */
using System;
using System.Text;

namespace PosInterface
{
    class Utility
    {
        /// <summary>
        /// Returns null for empty input or for any character that is not a hex digit; with odd
        /// length the last digit fills the high nibble of the final byte, e.g. "ABC" gives {0xAB,
        /// 0xC0}.
        /// </summary>
        public static byte[] HexToBin(string inputStr)
        {
            byte[] outBytes = new byte[(inputStr.Length + 1) / 2];
            int s = 0, d = 0;
            if (inputStr.Length == 0)
                return null;
            while (d < inputStr.Length)
            {
                int v;
                if ((inputStr[d] >= '0') && (inputStr[d] <= '9'))
                    v = inputStr[d] - '0';
                else if ((inputStr[d] >= 'A') && (inputStr[d] <= 'F'))
                    v = inputStr[d] - 'A' + 10;
                else if ((inputStr[d] >= 'a') && (inputStr[d] <= 'f'))
                    v = inputStr[d] - 'a' + 10;
                else
                    return null;
                // Even s writes the high nibble and odd s adds the low one to the same byte, e.g.
                // "1F": s=0 stores 0x10, s=1 makes it 0x1F.
                if ((s & 1) != 0)
                    outBytes[s >> 1] += (byte)v;
                else
                    outBytes[s >> 1] = (byte)(v << 4);
                d++;
                s++;
            }
            s >>= 1;

            return outBytes;
        }

        /// <summary>
        /// Uppercase, two characters per byte, e.g. {0x0A, 0xFF} gives "0AFF".
        /// </summary>
        public static string BinToHex(byte[] inputB)
        {
            int length = inputB.Length;

            string HexChars = "0123456789ABCDEF";
            string outS = "";
            for (int i = 0; i < length; i++)
            {
                outS += HexChars[inputB[i] >> 4];        // hi nibble
                outS += HexChars[inputB[i] & 0x0f];      // lo nibble				
            }

            return outS;
        }

        public static string Ascii2Hex(string asciiString)
        {
            string hex = "";
            foreach (char c in asciiString)
            {
                int charCode = c;
                // x2 is only a minimum width, so 'A' gives "41" but a code above 0xFF gives three
                // or four digits.
                hex += String.Format("{0:x2}", System.Convert.ToUInt32(charCode.ToString()));
            }
            return hex;
        }

        string Hex2Str(string srIn)
        {
            // The bytes are read as UTF-16 little-endian, two bytes per character.
            return Encoding.Unicode.GetString(HexToBin(srIn));
        }

        /// <summary>
        /// Same layout as BinToHex but in lowercase, e.g. {0x0A, 0xFF} gives "0aff".
        /// </summary>
        public static string ByteArrayToString(byte[] ba)
        {
            System.Text.StringBuilder hex = new System.Text.StringBuilder(ba.Length * 2);
            foreach (byte b in ba)
                hex.AppendFormat("{0:x2}", b);
            return hex.ToString();
        }
    }
}
