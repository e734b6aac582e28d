// Stand-in code (stubs/PcPosLibraries, linked into stubs/PosTerminal): the card terminal's frame
// as POSParsian of 005_CalraRel writes and reads it. "RP28&TG", the body's length in three digits,
// then the body: fields of a tag (two characters, padded left), the value's length in three digits
// and the value. A sale and every answer carry the whole frame's length in four digits in front;
// the follow-ups of a sale (confirm, reverse, end) don't. An answer's body starts with its
// two-digit response code.
using System.Collections.Generic;
using System.IO;
using System.Text;

static class Rp28
{
    public static readonly Encoding Text = Encoding.GetEncoding("iso-8859-1");

    public static string Field(string tag, object value)
    {
        string v = value == null ? "" : value.ToString();
        return tag.PadLeft(2) + v.Length.ToString("000") + v;
    }

    public static byte[] Frame(string body, bool withLength)
    {
        string frame = "RP28&TG" + body.Length.ToString("000") + body;
        return Text.GetBytes(withLength ? frame.Length.ToString("0000") + frame : frame);
    }

    /// <summary>Reads one frame and returns it from "RP28&TG" on; null at the end of the stream.
    /// Bytes that start no frame (the NUL fill of a socket buffer) are skipped.</summary>
    public static string Read(Stream s, int first = -1)
    {
        int b = first < 0 ? s.ReadByte() : first;
        while (b >= 0 && !(b >= '0' && b <= '9') && b != 'R')
            b = s.ReadByte();
        if (b < 0) return null;
        if (b == 'R')
        {
            string head = "R" + ReadText(s, 9);
            return head + ReadText(s, int.Parse(head.Substring(7, 3)));
        }
        string length = (char)b + ReadText(s, 3);
        return ReadText(s, int.Parse(length));
    }

    public static string Body(string frame) { return frame.Substring(10); }

    /// <summary>The fields of a body (or of an answer's body after its code), by tag.</summary>
    public static Dictionary<string, string> Fields(string body)
    {
        var fields = new Dictionary<string, string>();
        for (int i = 0; i + 5 <= body.Length; )
        {
            int len = int.Parse(body.Substring(i + 2, 3));
            fields[body.Substring(i, 2).Trim()] = body.Substring(i + 5, len);
            i += 5 + len;
        }
        return fields;
    }

    static string ReadText(Stream s, int count)
    {
        var buffer = new byte[count];
        for (int read = 0; read < count; )
        {
            int n = s.Read(buffer, read, count - read);
            if (n <= 0) throw new EndOfStreamException();
            read += n;
        }
        return Text.GetString(buffer);
    }
}
