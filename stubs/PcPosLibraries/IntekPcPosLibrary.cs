// Stand-in for Intek.PcPosLibrary, the terminal maker's PC-POS library that POSNovin calls (only
// the members it calls). Each call is one exchange with the terminal (stubs/PosTerminal), over TCP
// or a serial line.
using System;
using System.IO.Ports;
using System.Text;

namespace Intek.PcPosLibrary
{
    public delegate void GetResponseEventHandler(string Resp);

    /// <summary>Reads a terminal's answer as text, a "tag=value" line a field.</summary>
    public class Response
    {
        public string GetParsedResp(string Resp)
        {
            var a = new TerminalAnswer(Resp);
            var text = new StringBuilder("code=" + a.Code + "\n");
            foreach (var field in a.Fields) text.Append(field.Key + "=" + field.Value + "\n");
            return text.ToString();
        }
    }

    public class PCPOS
    {
        public enum cnType { Serial, LAN }

        public cnType ConnectionType;
        public string ComPort, Ip, Amount, Request;
        public int Port, baudRate = 19200;
        public Response Response = new Response();
        public event GetResponseEventHandler GetResponse;
        string serial = "";

        public bool TestConnection()
        {
            try
            {
                if (ConnectionType == cnType.LAN)
                    using (var client = new System.Net.Sockets.TcpClient()) client.Connect(Ip, Port);
                else
                    using (var port = new SerialPort(ComPort, baudRate)) port.Open();
                return true;
            }
            catch (Exception) { return false; }
        }

        /// <summary>Sells Amount and hands the terminal's answer to GetResponse.</summary>
        public void send_transaction()
        {
            Request = TerminalLink.Sale(Amount);
            TerminalAnswer a = Exchange(Request, true, true);
            serial = a["XS"];
            var done = GetResponse;
            if (done != null) done(a.Text);
        }

        public void send_transaction_Trx_Cancel() { Exchange(TerminalLink.Reverse(serial), false, true); }

        /// <summary>Opens the shift: the terminal settles the sale.</summary>
        public void send_transaction_Shift_Open() { Exchange(TerminalLink.Confirm(serial), false, true); }

        public void send_transaction_Shift_Close() { Exchange(TerminalLink.End(), false, false); }

        TerminalAnswer Exchange(string body, bool sale, bool answer)
        {
            if (ConnectionType == cnType.LAN) return TerminalLink.Exchange(Ip, Port, body, sale, answer);
            using (var port = new SerialPort(ComPort, baudRate) { ReadTimeout = 60000 })
                return TerminalLink.Exchange(port, body, sale, answer);
        }
    }
}
