// Stand-in for OmidPayPcPos, the terminal maker's PC-POS library that POSOmidPay calls (only the
// members it calls). Each call is one exchange with the terminal (stubs/PosTerminal) over TCP.
namespace OmidPayPcPos
{
    public class ResponseJson
    {
        public string ResponseCode, ErrorDescription, CardNo, RRN, TermNo, TraceNo, SpentAmount, Date, Time;
    }

    public class OmidPayPcPosClass
    {
        string ip, serial = "";
        int port;

        /// <summary>Sells and settles at once.</summary>
        public ResponseJson DoTcpTransaction(string ip, int port, string amount)
        {
            ResponseJson result = DoTcpTransaction2Step(ip, port, amount);
            if (result.ResponseCode == "00") verifyTransaction2Step();
            return result;
        }

        /// <summary>Sells; the sale waits for verifyTransaction2Step or reverseTransaction2Step.</summary>
        public ResponseJson DoTcpTransaction2Step(string ip, int port, string amount)
        {
            this.ip = ip;
            this.port = port;
            TerminalAnswer a = TerminalLink.Exchange(ip, port, TerminalLink.Sale(amount), true);
            serial = a["XS"];
            return new ResponseJson
            {
                ResponseCode = a.Code, ErrorDescription = a["RM"], CardNo = a["PD"], RRN = a["HA"], TermNo = a["OP"],
                TraceNo = a["TN"], SpentAmount = a["TA"], Date = a.Date, Time = a.Time
            };
        }

        public int verifyTransaction2Step() { return int.Parse(TerminalLink.Exchange(ip, port, TerminalLink.Confirm(serial), false).Code); }

        public int reverseTransaction2Step() { return int.Parse(TerminalLink.Exchange(ip, port, TerminalLink.Reverse(serial), false).Code); }
    }
}
