using System;
using System.Runtime.InteropServices;

namespace PosInterface
{
    /// <summary>
    /// One answer of the terminal. ErrorCode 0 is an approval; any other code is the terminal's
    /// refusal, with its text in ErrorMsg. Sequence is the request's number within its command, 0
    /// when the terminal itself asks to end the run.
    /// </summary>
    [ClassInterface(ClassInterfaceType.AutoDual)]
    public class TransactionResult : ICloneable
    {
        public int Sequence;
        public int ErrorCode;
        public string ErrorMsg;
        public string Amount;
        public string RRN;
        public string TraceNumber;
        public string CardNumber;
        public string TransactionDateTime;

        public object Clone()
        {
            return MemberwiseClone();
        }
    }

    [ClassInterface(ClassInterfaceType.AutoDual)]
    public class PaymentResult : TransactionResult
    {
        public string InvoiceNumber;
    }

    [ClassInterface(ClassInterfaceType.AutoDual)]
    public class BillPaymentResult : TransactionResult
    {
        public string BillId;
        public string PaymentId;
    }
}
