// Stand-in for Sadad.PcPos.Core, the terminal maker's PC-POS library that POSSadad calls (only the
// members it calls). Each call is one exchange with the terminal (stubs/PosTerminal) over TCP.
using System;
using System.Collections.Generic;
using System.Threading;

namespace Sadad.PcPos.Core
{
    public class PosResult
    {
        public int PcPosStatusCode;
        public string PcPosStatus, ResponseCode, ResponseCodeMessage, CardNo, Rrn, TerminalId, TransactionDate, TransactionTime;
    }

    public class PosDevice { }

    public class DiscoveryResult
    {
        public List<PosDevice> Devices = new List<PosDevice>();
    }

    /// <summary>Finds terminals on the network; nothing in the program starts a search.</summary>
    public class PcPosDiscovery
    {
#pragma warning disable 67
        public event EventHandler<DiscoveryResult> OnSearchPcPos;
#pragma warning restore 67
    }

    public class PcPosBusiness : IDisposable
    {
        public string IP;
        public int Port;
        public long Amount;
        public event EventHandler<PosResult> OnSaleResult;
        string serial = "";

        /// <summary>Sells on a thread of its own and hands the result to OnSaleResult.</summary>
        public void AsyncSaleTransaction()
        {
            new Thread(() =>
            {
                PosResult result = SyncSaleTransaction();
                var done = OnSaleResult;
                if (done != null) done(this, result);
            }) { IsBackground = true }.Start();
        }

        public PosResult SyncSaleTransaction()
        {
            try
            {
                TerminalAnswer a = TerminalLink.Exchange(IP, Port, TerminalLink.Sale(Amount), true);
                serial = a["XS"];
                return new PosResult
                {
                    PcPosStatusCode = 0, PcPosStatus = "RECEIPT PRINTED OK", ResponseCode = a.Code,
                    ResponseCodeMessage = a["RM"], CardNo = a["PD"], Rrn = a["HA"], TerminalId = a["OP"],
                    TransactionDate = a.Date, TransactionTime = a.Time
                };
            }
            catch (Exception ex)
            {
                return new PosResult { PcPosStatusCode = -998, PcPosStatus = "PCPOS NOT AVAILABLE", ResponseCode = "-1", ResponseCodeMessage = ex.Message };
            }
        }

        public void AdviceTransaction() { FollowUp(TerminalLink.Confirm(serial)); }

        public void ReverseTransaction() { FollowUp(TerminalLink.Reverse(serial)); }

        public void Dispose() { }

        void FollowUp(string body)
        {
            try { TerminalLink.Exchange(IP, Port, body, false); }
            catch (Exception) { }
        }
    }
}
