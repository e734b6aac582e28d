/*
 * Front end that selects a serial or LAN executor and runs payment or bill commands on a
 * background thread, with results returned through ITransactionDoneHandler. PCPos is itself a
 * handler: DoSyncPayment passes this, collects results in transactionResults and blocks on a
 * ManualResetEvent until OnFinish sets it. A static IsExecutionInProgress flag, shared by every
 * instance and set by the executor, makes a new request end with a finish message while one is
 * running. InitSerial or InitLAN must come first. Stop aborts the worker, closes the executor and
 * clears the flag.
 */
using System;
using System.Collections.Generic;
using PosInterface.CommandMessage;
using System.IO.Ports;
using System.Threading;
using PosInterface.CommandExecutor;
using System.Net.Sockets;
using System.Runtime.InteropServices;

namespace PosInterface
{
    [System.Runtime.InteropServices.ClassInterface(ClassInterfaceType.AutoDual)]
    public class PCPos : ITransactionDoneHandler
    {
        private string finishMsg;
        private CommandExecutor.CommandExecuter executor;
        /// <summary>
        /// Static, so a single flag covers all PCPos instances; the serial executor sets it when
        /// ExecuteCommand starts and Stop clears it.
        /// </summary>
        public static bool IsExecutionInProgress = false;
        private Thread currentExecuterThread;
        /// <summary>
        /// Starts signaled; DoSyncPayment resets it and OnFinish sets it.
        /// </summary>
        private ManualResetEvent ExecutionFinished = new ManualResetEvent(true);
        List<TransactionResult> transactionResults = new List<TransactionResult>();
        /// <summary>
        /// Default of 60000 ms; see TimeOutPerTransaction for the accepted range.
        /// </summary>
        private int _timeOutPerTransaction = 1000 * 60; //60 seconds time out per transaction

        public PCPos()
        {
        }

        #region public functions

        public void InitLAN(string ipAddress, int portNumber)
        {
            executor = new SocketCommandExecuter(ipAddress, portNumber);
        }

        public void InitSerial(string serialPortName, int baudRate)
        {
            executor = new SerialPortCommandExecuter(baudRate, serialPortName);
        }

        public PaymentResult DoSyncPayment(string PaymentAmount, string BillNumber, DateTime Date)
        {
            // Reset before the work starts so an earlier Set cannot release WaitOne immediately;
            // WaitOne has no timeout and returns only once OnFinish runs.
            ExecutionFinished.Reset();
            DoASyncPayment(PaymentAmount, BillNumber, Date, this);
            ExecutionFinished.WaitOne();
            // Only the first result is returned; with none, the result carries ErrorCode -1 and
            // the last finish message.
            if (transactionResults.Count > 0)
                return transactionResults[0] as PaymentResult;
            else
            {
                return new PaymentResult() { ErrorCode = -1, ErrorMsg = finishMsg };
            }
        }

        public void DoASyncPayment(string PaymentAmount, string InvoiceNumber, DateTime Date, ITransactionDoneHandler handler)
        {
            // Results are cleared only when idle, so a rejected call leaves those of the running
            // request in place.
            if (!IsExecutionInProgress)
                transactionResults.Clear();
            currentExecuterThread = new Thread(
            delegate()
            {
                // The busy and not-initialized checks run on the worker thread, so they reach the
                // caller through handler.OnFinish, not as exceptions.
                if (IsExecutionInProgress)
                {
                    handler.OnFinish("هم\u200cاکنون درخواست قبلی در حال اجرا است و امکان درخواست جدید نیست");
                    return;
                }
                if (executor == null)
                {
                    handler.OnFinish("ابتدا می\u200cبایست سوکت یا سریال را با فراخوانی توابع مربوطه مقداردهی اولیه کنید");
                    return;
                }
                InitForNewExecution();
                byte[] command = CommandMessageUtil.MakePaymentCommand(PaymentAmount, InvoiceNumber, Date);
                // A payment command expects exactly one response.
                executor.ExecuteCommand(command, handler, 1, TimeOutPerTransaction);
            });

            currentExecuterThread.IsBackground = true;
            currentExecuterThread.Start();

        }

        public void DoASyncBillPayment(string PaymentIds, string BillIds, DateTime Date, ITransactionDoneHandler handler)
        {
            currentExecuterThread = new Thread(
            delegate()
             {
                 if (IsExecutionInProgress)
                 {
                     handler.OnFinish("هم\u200cاکنون درخواست قبلی در حال اجرا است و امکان درخواست جدید نیست");
                     return;
                 }
                 if (executor == null)
                 {
                     handler.OnFinish("ابتدا می\u200cبایست سوکت یا سریال را با فراخوانی توابع مربوطه مقداردهی اولیه کنید");
                     return;
                 }
                 string mismatchMessage="";
                            // Only the counts of ';'-separated ids are compared, e.g. "1;2" with
                            // "3" fails and "1;2" with "3;4" passes.
                            if (!CheckBillParam(PaymentIds, BillIds, ref mismatchMessage))
                            {
                                handler.OnFinish("فرمت درخواست ورودی صحیح نیست" + mismatchMessage);
                                return;
                            }


                 InitForNewExecution();
                 int billCount;
                 byte[] command = CommandMessageUtil.MakeBillCommand(PaymentIds, BillIds, Date, out billCount);
                 // The count comes from MakeBillCommand, so the limit is checked only after the
                 // command has been built.
                 if (billCount > 10)
                 {
                     handler.OnFinish("فراخوانی درخواست برای حداکثر ۱۰ قبض مجاز است");
                     return;
                 }
                 // billCount responses are expected, so the overall timeout becomes billCount times the
                 // per-transaction timeout.
                 executor.ExecuteCommand(command, handler, billCount, TimeOutPerTransaction);
             }
            );

            currentExecuterThread.IsBackground = true;
            currentExecuterThread.Start();

        }

        /// <summary>
        /// Also clears the maps kept by CommandMessageUtil.
        /// </summary>
        public void InitForNewExecution()
        {
            transactionResults.Clear();
            CommandMessageUtil.ClearMaps();
        }

        //Executer will call this function when receive a response
        public void OnTransactionDone(TransactionResult result)
        {
            // Appends each result so DoSyncPayment can read it after OnFinish.
            transactionResults.Add(result);
        }

        //Executer will call this function when finish the command
        public void OnFinish(string message)
        {
            // The message is kept so DoSyncPayment can report it when no result arrived.
            finishMsg = message;
            ExecutionFinished.Set();
        }

        #endregion
        #region private functions
        private bool CheckBillParam(string PaymentIds, string BillIds, ref string Message)
        {
            // Split always yields at least one element, so two empty strings pass the check.
            string[] ids = PaymentIds.Split(';');
            string[] billIds = BillIds.Split(';');
            if (ids.GetLength(0) != billIds.GetLength(0))
            {
                Message = "تعداد شناسه قبض ها و شناسه پرداخت ها برابر نیست";
                return false;
            }

            return true;
        }
        #endregion

        #region Properties
        //time out in miliseconds
        public int TimeOutPerTransaction
        {
            get { return _timeOutPerTransaction; }
            // Only values strictly between 60000 and 300000 ms are stored; others, including
            // exactly 60000, are silently ignored, e.g. 120000 is kept and 400000 leaves the old
            // value.
            set { if (value > 1000 * 60 && value < 1000 * 60 * 5) _timeOutPerTransaction = value; }
        }

        public void Stop()
        {
            // Any exception from Abort is ignored so Stop still closes the executor and clears the
            // flag.
            try
            {
                if (currentExecuterThread != null)
                    currentExecuterThread.Abort();
            }
            catch (Exception ex)
            {

            }
            // Polls every 10 ms while the worker's state is exactly Running.
            while (currentExecuterThread != null && currentExecuterThread.ThreadState == System.Threading.ThreadState.Running)
                Thread.Sleep(10);

            if (executor != null)
                executor.Close();
            // Clearing the flag lets the next request through.
            IsExecutionInProgress = false;
        }


        #endregion
    }
}
