// Stand-in code (stubs/PcPosLibraries): one request of a PC-POS library stand-in to the card
// terminal and its answer, in Rp28 frames, over TCP or a serial line.
using System.Collections.Generic;
using System.IO;
using System.IO.Ports;
using System.Net.Sockets;

sealed class TerminalAnswer
{
    public readonly string Code;
    public readonly Dictionary<string, string> Fields;
    public readonly string Text;

    public TerminalAnswer(string frame)
    {
        Text = frame;
        string body = Rp28.Body(frame);
        Code = body.Substring(0, 2);
        Fields = Rp28.Fields(body.Substring(2));
    }

    public string this[string tag]
    {
        get { string v; return Fields.TryGetValue(tag, out v) ? v : ""; }
    }

    /// <summary>The date (MMdd) and the time (HHmmss) of the terminal's XD field.</summary>
    public string Date { get { return this["XD"].Split('-')[0]; } }
    public string Time { get { string[] p = this["XD"].Split('-'); return p.Length > 1 ? p[1] : ""; } }
}

static class TerminalLink
{
    /// <summary>Sends a sale (with its four-digit length) or a follow-up, and reads the answer;
    /// with answer false (the end of a session) nothing is read.</summary>
    public static TerminalAnswer Exchange(string ip, int port, string body, bool sale, bool answer = true, int timeoutSeconds = 60)
    {
        using (var client = new TcpClient())
        {
            client.Connect(ip, port);
            client.ReceiveTimeout = timeoutSeconds * 1000;
            return Exchange(client.GetStream(), body, sale, answer);
        }
    }

    public static TerminalAnswer Exchange(SerialPort port, string body, bool sale, bool answer = true)
    {
        port.Open();
        try { return Exchange(port.BaseStream, body, sale, answer); }
        finally { port.Close(); }
    }

    static TerminalAnswer Exchange(Stream link, string body, bool sale, bool answer)
    {
        byte[] frame = Rp28.Frame(body, sale);
        link.Write(frame, 0, frame.Length);
        if (!answer) return null;
        string text = Rp28.Read(link);
        if (text == null) throw new EndOfStreamException("The terminal closed the link without an answer.");
        return new TerminalAnswer(text);
    }

    public static string Sale(object amount) { return Rp28.Field("PC", "00") + Rp28.Field("TA", amount) + Rp28.Field("TG", "0"); }
    public static string Confirm(string serial) { return Rp28.Field("XS", serial) + Rp28.Field("TG", "0"); }
    public static string Reverse(string serial) { return Rp28.Field("RP", "0") + Rp28.Field("XS", serial) + Rp28.Field("TG", "0"); }
    public static string End() { return Rp28.Field("V1", "0") + Rp28.Field("TG", "0"); }
}
