// Stand-in for PcPosClassLibrary, the terminal maker's PC-POS library that POSPasargad calls (only
// the members it calls). Each call is one exchange with the terminal (stubs/PosTerminal) over TCP.
using System;
using System.Threading;

namespace PcPosClassLibrary
{
    public class TransactionData
    {
        public bool HasError;
        public int ErrorCode;
        public string ErrorMessage, Amount, CardNumber, SequenceNumber, ReferenceNumber, TerminalCode, Date, JalaliDate = "";
    }

    public class DataRecievedArgs : EventArgs
    {
        public TransactionData recievedData;
    }

    public class PCPOS : IDisposable
    {
        readonly string ip;
        readonly int port;
        int receiveTimeout = 60;
        public event EventHandler<DataRecievedArgs> DataRecieved;
#pragma warning disable 67
        public event EventHandler<DataRecievedArgs> networkManagerEventHandler;
#pragma warning restore 67

        public PCPOS(int port, string ip)
        {
            this.port = port;
            this.ip = ip;
        }

        public void SetLanReceiveTimeout(int seconds) { receiveTimeout = seconds; }

        /// <summary>Sells on a thread of its own; the answer comes through DataRecieved.</summary>
        public void PartedSale(long amount, string payerId)
        {
            new Thread(() =>
            {
                var data = new TransactionData();
                try
                {
                    TerminalAnswer a = TerminalLink.Exchange(ip, port, TerminalLink.Sale(amount), true, true, receiveTimeout);
                    data.ErrorCode = int.Parse(a.Code);
                    data.HasError = data.ErrorCode != 0;
                    data.ErrorMessage = a["RM"];
                    data.Amount = a["TA"];
                    data.CardNumber = a["PD"];
                    data.SequenceNumber = a["XS"];
                    data.ReferenceNumber = a["HA"];
                    data.TerminalCode = a["OP"];
                    data.Date = a.Date;
                }
                catch (Exception ex)
                {
                    data.HasError = true;
                    data.ErrorCode = -1;
                    data.ErrorMessage = ex.Message;
                }
                var received = DataRecieved;
                if (received != null) received(this, new DataRecievedArgs { recievedData = data });
            }) { IsBackground = true }.Start();
        }

        public bool PartedConfirm(long amount, string sequenceNumber) { return FollowUp(TerminalLink.Confirm(sequenceNumber)); }

        public bool PartedReverse(long amount, string sequenceNumber) { return FollowUp(TerminalLink.Reverse(sequenceNumber)); }

        /// <summary>Tells the terminal to end what it is doing.</summary>
        public void cancelTrans() { TerminalLink.Exchange(ip, port, TerminalLink.End(), false, false); }

        public void Close() { }

        public void Dispose() { }

        bool FollowUp(string body)
        {
            try { return TerminalLink.Exchange(ip, port, body, false, true, receiveTimeout).Code == "00"; }
            catch (Exception) { return false; }
        }
    }
}
