// Stand-in for the card terminal (stubs/PosTerminal): a peer on 127.0.0.1:18082 over TCP and on
// the far ends of two serial lines (pseudo-terminal pairs that socat makes, see stubs/start.sh). It
// answers in the drivers' own framing: RP28 frames (POSParsian, POSMellat and POSIranKish of
// 005_CalraRel, and the PC-POS library stand-ins) and 010_PosInterface's STX/ETX/LRC frames. It
// approves an amount that is a whole number of thousands (rials) and declines any other with
// code 51, and it appends every frame it receives, a line each, to its received file.
//
//     mono PosTerminal.exe [port] [received file] [terminal ends of the serial lines...]
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace PosTerminal
{
    class Sale
    {
        public int Serial;
        public long Amount;
        public string Rrn, State;
    }

    static class Program
    {
        const byte STX = 0x02, ETX = 0x03;
        const string Card = "603799******1234", TerminalId = "00018082";
        static int port = 18082;
        static string receivedFile = "stubs/.PosTerminal.received";
        static string[] lines = { "stubs/.ttyPOS0.terminal", "stubs/.ttyPOS1.terminal" };
        static int lastSerial;
        static readonly Dictionary<int, Sale> sales = new Dictionary<int, Sale>();
        static readonly object gate = new object();

        static void Main(string[] args)
        {
            if (args.Length > 0) port = int.Parse(args[0]);
            if (args.Length > 1) receivedFile = args[1];
            if (args.Length > 2) lines = args.Skip(2).ToArray();
            foreach (string line in lines)
                new Thread(() => SerialLine(line)) { IsBackground = true }.Start();
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("PosTerminal on 127.0.0.1:" + port + " and " + string.Join(", ", lines));
            while (true)
            {
                TcpClient client = listener.AcceptTcpClient();
                new Thread(() => { using (client) Serve(client.GetStream(), "tcp"); }) { IsBackground = true }.Start();
            }
        }

        /// <summary>Serves the serial line, opening it again each time the other end lets go.</summary>
        static void SerialLine(string tty)
        {
            while (true)
            {
                try
                {
                    using (var line = new FileStream(tty, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1))
                        Serve(line, Path.GetFileName(tty));
                }
                catch (Exception) { }
                Thread.Sleep(200);
            }
        }

        static void Serve(Stream link, string name)
        {
            Sale last = null;
            try
            {
                for (int b = link.ReadByte(); b >= 0; b = link.ReadByte())
                {
                    if (b == STX)
                        Command(link, name);
                    else if (b == 'R' || (b >= '0' && b <= '9'))
                        last = Rp28Frame(link, name, Rp28.Read(link, b), last);
                }
            }
            catch (IOException) { }
        }

        /// <summary>A sale, or a follow-up of one (found by its XS field, else the link's last sale):
        /// RP reverses it, V1 ends the session unanswered, any other confirms it.</summary>
        static Sale Rp28Frame(Stream link, string name, string frame, Sale last)
        {
            Keep(name, frame);
            var fields = Rp28.Fields(Rp28.Body(frame));
            if (fields.ContainsKey("V1")) return last;
            if (fields.ContainsKey("TA"))
            {
                long amount;
                long.TryParse(fields["TA"], out amount);
                Sale sale = NewSale(amount);
                bool approved = sale.State == "pending";
                Answer(link, approved ? "00" : "51", sale, approved ? "APPROVED" : "DECLINED");
                return sale;
            }
            Sale target = last;
            string serial;
            if (fields.TryGetValue("XS", out serial) && serial != "")
                lock (gate) sales.TryGetValue(int.Parse(serial), out target);
            if (target != null)
                lock (gate) target.State = fields.ContainsKey("RP") ? "reversed" : target.State == "pending" ? "settled" : target.State;
            Answer(link, target == null ? "25" : "00", target, target == null ? "NO SUCH SALE" : target.State.ToUpperInvariant());
            return last;
        }

        /// <summary>A bill, which carries no amount, is always approved.</summary>
        static Sale NewSale(long amount, bool bill = false)
        {
            lock (gate)
            {
                var sale = new Sale { Serial = ++lastSerial, Amount = amount };
                sale.Rrn = DateTime.Now.ToString("yyMMdd") + sale.Serial.ToString("000000");
                sale.State = bill || (amount > 0 && amount % 1000 == 0) ? "pending" : "declined";
                sales[sale.Serial] = sale;
                return sale;
            }
        }

        static void Answer(Stream link, string code, Sale sale, string message)
        {
            var body = new StringBuilder(code);
            if (sale != null)
                body.Append(Rp28.Field("TN", sale.Serial.ToString("000000"))).Append(Rp28.Field("PD", Card))
                    .Append(Rp28.Field("OP", TerminalId)).Append(Rp28.Field("TA", sale.Amount))
                    .Append(Rp28.Field("HA", sale.Rrn)).Append(Rp28.Field("XD", DateTime.Now.ToString("MMdd-HHmmss")))
                    .Append(Rp28.Field("XS", sale.Serial));
            body.Append(Rp28.Field("RM", message));
            Write(link, Rp28.Frame(body.ToString(), true));
        }

        /// <summary>010's command: its type, date and requests; each request is answered in turn.</summary>
        static void Command(Stream link, string name)
        {
            var text = new List<byte>();
            for (int b = link.ReadByte(); b != ETX; b = link.ReadByte())
            {
                if (b < 0) throw new IOException();
                text.Add((byte)b);
            }
            int lrc = link.ReadByte();
            string command = Encoding.UTF8.GetString(text.ToArray());
            Keep(name, command);
            byte check = ETX;
            foreach (byte b in text) check ^= b;
            string[] parts = command.Split('|');
            if (lrc != check || parts.Length < 3 || (parts[0] != "1" && parts[0] != "2"))
            {
                Reply(link, "0", "30", null, "FORMAT ERROR");
                return;
            }
            for (int i = 2; i < parts.Length; i++)
            {
                string[] request = parts[i].Split(';');
                long amount = 0;
                if (parts[0] == "1") long.TryParse(request[1], out amount);
                Sale sale = NewSale(amount, parts[0] == "2");
                bool approved = sale.State == "pending";
                if (approved) lock (gate) sale.State = "settled";
                Reply(link, request[0], approved ? "00" : "51", sale, approved ? "APPROVED" : "DECLINED");
                Thread.Sleep(300);
            }
        }

        static void Reply(Stream link, string sequence, string code, Sale sale, string message)
        {
            string text = "R|" + sequence + "|" + code + "|" + (sale == null ? "||||" :
                sale.Rrn + "|" + sale.Serial.ToString("000000") + "|" + Card + "|" + sale.Amount + "|" + DateTime.Now.ToString("yyyyMMddHHmmss"))
                + "|" + message;
            byte[] bytes = Encoding.UTF8.GetBytes(text);
            var frame = new byte[bytes.Length + 3];
            frame[0] = STX;
            bytes.CopyTo(frame, 1);
            frame[bytes.Length + 1] = ETX;
            byte lrc = ETX;
            foreach (byte b in bytes) lrc ^= b;
            frame[bytes.Length + 2] = lrc;
            Write(link, frame);
        }

        static void Write(Stream link, byte[] bytes)
        {
            try
            {
                link.Write(bytes, 0, bytes.Length);
                link.Flush();
            }
            catch (IOException) { }
        }

        static void Keep(string name, string frame)
        {
            lock (gate)
                File.AppendAllText(receivedFile, DateTime.Now.ToString("HH:mm:ss.fff") + " " + name + " " + frame.Replace('\n', ' ').Replace('\r', ' ') + Environment.NewLine);
        }
    }
}
