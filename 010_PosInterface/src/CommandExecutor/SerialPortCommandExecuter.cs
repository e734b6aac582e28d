/*
 * Sends one command over a serial port and reads back framed responses from the POS, passing each
 * complete one to the handler on a background thread. ExecuteCommand sets the static
 * PCPos.IsExecutionInProgress flag and starts executionTimer with a budget of the per-transaction
 * timeout times the expected response count. It then reopens the port, writes the command, and
 * loops until the expected number of responses has been received. Each failure calls
 * ExecutionError and returns at once. Close releases the port and also runs before each reopen.
 */
using System;
using System.IO.Ports;
using PosInterface.CommandMessage;
using System.Threading;

namespace PosInterface.CommandExecutor
{
    class SerialPortCommandExecuter : CommandExecuter
    {
        private SerialPort serialPort;
        private int baudRate;
        private string serialPortName;

        public SerialPortCommandExecuter(int baudRate, string serialPortName)
        {
            this.baudRate = baudRate;
            this.serialPortName = serialPortName;
        }

        public override void ExecuteCommand(byte[] command, ITransactionDoneHandler handler, int expectedResponseCount, int timeOutPerTransaction)
        {
            Exception tempException;
            PCPos.IsExecutionInProgress = true;
            this.handler = handler;
            this.expectedResponseCount = expectedResponseCount;
            // Total budget for the whole command, e.g. 3 expected bill responses at 60000 ms each
            // give 180000 ms.
            executionTimer.TimeOut = timeOutPerTransaction * this.expectedResponseCount;
            executionTimer.Start();
            try
            {
                // The next line replaces the field with a new SerialPort, so the old instance must
                // give up the port name before the same port is opened again.
                Close();//if serial port is opened close it
                serialPort = new SerialPort(serialPortName, baudRate, Parity.None, 8, StopBits.One);

                if (!serialPort.IsOpen)
                    serialPort.Open();

            }
            catch (Exception ex)
            {
                tempException = ex;
                ExecutionError(tempException, "خطا در باز کردن پورت سریال");
                return;
            }


            if (!CheckTimeOut()) return;
            try
            {
                // The write may only use what is left of the shared budget, so a slow write cannot
                // outlast the overall timeout.
                serialPort.WriteTimeout = (int)executionTimer.RemainTime();
                serialPort.Write(command, 0, command.Length);
            }
            catch (Exception ex)
            {
                tempException = ex;
                ExecutionError(tempException, "ارسال فرمان موفق نبود");
                return;
            }
            if (!CheckTimeOut()) return;

            TransactionResult response;
            byte[] responseBuffer;
            int len;
            // One pass per expected response; the count drops by one after each pass.
            while (this.expectedResponseCount != 0)
            {
                responseBuffer = new byte[maxCommandLen];
                len = 0;
                response = null;
                bool goOn = true;
                bool readFailed = false;
                // Bytes accumulate in responseBuffer until the parser yields a complete response,
                // reports that the data cannot continue (goOn false), the buffer is full, a read
                // throws, or the timer runs out.
                while (response == null && goOn == true && len < maxCommandLen && !readFailed && !executionTimer.HasTimedOut())
                {
                    try
                    {
                        int cnt;

                        serialPort.ReadTimeout = (int)executionTimer.RemainTime();
                        // Only bytes already buffered are read; when none are waiting the loop
                        // sleeps 10 ms and polls again, so the timer check is what ends a silent
                        // wait.
                        cnt = serialPort.BytesToRead;
                        if (cnt > 0)
                        {
                            serialPort.Read(responseBuffer, len, cnt);
                            len += cnt;
                        }
                        else
                        {
                            Thread.Sleep(10);
                            continue;
                        }
                        if (CommandMessageUtil.ExtractCommandResponse(responseBuffer, len, out goOn, out response))
                        {
                            // The count is captured before the outer loop decrements it, so the
                            // callback thread can tell whether this was the last expected
                            // response.
                            cnt = this.expectedResponseCount;
                            TransactionResult result = (TransactionResult)response.Clone();
                            bool finishRequested = PosRequestToFinishExecution(result);
                            // A finish request makes this the last response the loop waits for.
                            if (finishRequested)
                                this.expectedResponseCount = 1;
                            // The handler runs on a background thread so reading can continue
                            // meanwhile; OnFinish follows in the same thread, after that
                            // response's OnTransactionDone.
                            new Thread(delegate()
                            {
                                handler.OnTransactionDone(result);
                                if (cnt == 1 || finishRequested)
                                    OnFinish("پایان عملیات");
                            }) { IsBackground = true }.Start();
                            break;
                        }
                    }
                    catch (Exception ex)
                    {
                        tempException = ex;
                        readFailed = true;
                        ExecutionError(tempException, "دریافت پاسخ ناموفق");
                    }
                }

                // The budget is reset for the responses still outstanding, e.g. 3 expected at
                // 60000 ms gives 120000 ms after the first arrives.
                this.expectedResponseCount--;
                executionTimer.Stop();
                executionTimer.TimeOut = this.expectedResponseCount * timeOutPerTransaction;
                executionTimer.Start();
                if (!goOn)
                {
                    ExecutionError("فرمت پاسخ دریافتی از پوز معتبر نیست");
                    return;
                }

                // Nothing arrived at all, so the timer expired or a read failed before the first
                // byte.
                if (len == 0)
                {
                    ExecutionError("پاسخی از پوز دریافت نشد");
                    return;
                }

                if (response == null)
                {
                    ExecutionError("پاسخ کاملی از پوز دریافت نشد");
                    return;
                }
            }

            // Reached only after every expected response has been handled.
            Close();
        }

        /// <summary>
        /// Works before any ExecuteCommand has created a port and when the port is already closed.
        /// </summary>
        public override void Close()
        {
            if (serialPort != null)
                if (serialPort.IsOpen)
                    serialPort.Close();
        }
    }
}
