using System;
using System.Collections.Generic;
using System.Text;

namespace PosInterface.CommandMessage
{
    /// <summary>
    /// The terminal's frames: STX, the text, ETX and an LRC byte (the XOR of the text and ETX).
    /// A command is its TransactionType, its date (yyyyMMddHHmmss) and its requests, split by '|';
    /// each request is its number and its two values, split by ';': the amount and invoice number
    /// of a payment, or the bill ID and payment ID of a bill. The terminal answers each request
    /// with "R|number|code|RRN|trace number|card number|amount|date|message"; an answer numbered 0
    /// ends the run.
    /// </summary>
    static class CommandMessageUtil
    {
        public const byte STX = 0x02, ETX = 0x03;
        private static readonly Encoding encoding = Encoding.UTF8;
        private static readonly Dictionary<int, string> invoiceMap = new Dictionary<int, string>();
        private static readonly Dictionary<int, string[]> billMap = new Dictionary<int, string[]>();

        public static byte[] MakePaymentCommand(string amount, string invoiceNumber, DateTime date)
        {
            invoiceMap[1] = invoiceNumber;
            return MakeFrame(Enums.TransactionType.Payment, date, "1;" + amount + ";" + invoiceNumber);
        }

        /// <summary>The two lists go by position: "p1;p2" with "b1;b2" makes two requests.</summary>
        public static byte[] MakeBillCommand(string paymentIds, string billIds, DateTime date, out int count)
        {
            string[] payments = paymentIds.Split(';');
            string[] bills = billIds.Split(';');
            var requests = new List<string>();
            for (int i = 0; i < bills.Length; i++)
            {
                billMap[i + 1] = new[] { bills[i], payments[i] };
                requests.Add((i + 1) + ";" + bills[i] + ";" + payments[i]);
            }
            count = requests.Count;
            return MakeFrame(Enums.TransactionType.Bill, date, string.Join("|", requests));
        }

        public static void ClearMaps()
        {
            invoiceMap.Clear();
            billMap.Clear();
        }

        /// <summary>
        /// True, with the result, once buffer holds a whole answer. False with goOn true while the
        /// answer is still coming in; false with goOn false when the bytes are no answer.
        /// </summary>
        public static bool ExtractCommandResponse(byte[] buffer, int length, out bool goOn, out TransactionResult result)
        {
            result = null;
            goOn = true;
            if (length == 0) return false;
            int etx = Array.IndexOf(buffer, ETX, 1, length - 1);
            if (buffer[0] != STX) goOn = false;
            if (!goOn || etx < 0 || etx + 1 >= length) return false;
            string[] f = encoding.GetString(buffer, 1, etx - 1).Split('|');
            if (Lrc(buffer, 1, etx) != buffer[etx + 1] || f.Length < 9 || f[0] != "R")
            {
                goOn = false;
                return false;
            }
            int sequence = int.Parse(f[1]);
            if (invoiceMap.ContainsKey(sequence))
                result = new PaymentResult { InvoiceNumber = invoiceMap[sequence] };
            else if (billMap.ContainsKey(sequence))
                result = new BillPaymentResult { BillId = billMap[sequence][0], PaymentId = billMap[sequence][1] };
            else
                result = new TransactionResult();
            result.Sequence = sequence;
            result.ErrorCode = int.Parse(f[2]);
            result.RRN = f[3];
            result.TraceNumber = f[4];
            result.CardNumber = f[5];
            result.Amount = f[6];
            result.TransactionDateTime = f[7];
            result.ErrorMsg = f[8];
            return true;
        }

        private static byte[] MakeFrame(Enums.TransactionType type, DateTime date, string requests)
        {
            byte[] text = encoding.GetBytes((int)type + "|" + date.ToString("yyyyMMddHHmmss") + "|" + requests);
            byte[] frame = new byte[text.Length + 3];
            frame[0] = STX;
            text.CopyTo(frame, 1);
            frame[text.Length + 1] = ETX;
            frame[text.Length + 2] = Lrc(frame, 1, text.Length + 1);
            return frame;
        }

        /// <summary>The XOR of the bytes from start to end, both included.</summary>
        private static byte Lrc(byte[] bytes, int start, int end)
        {
            byte lrc = 0;
            for (int i = start; i <= end; i++)
                lrc ^= bytes[i];
            return lrc;
        }
    }
}
