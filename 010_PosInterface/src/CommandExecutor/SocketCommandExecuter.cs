using System;
using System.Net.Sockets;
using PosInterface.CommandMessage;
using System.Threading;

namespace PosInterface.CommandExecutor
{
    /// <summary>
    /// The terminal over TCP: the same run as SerialPortCommandExecuter's, on a socket.
    /// </summary>
    class SocketCommandExecuter : CommandExecuter
    {
        private TcpClient client;
        private string ip;
        private int port;

        public SocketCommandExecuter(string ip, int port)
        {
            this.ip = ip;
            this.port = port;
        }

        public override void ExecuteCommand(byte[] command, ITransactionDoneHandler handler, int expectedResponseCount, int timeOutPerTransaction)
        {
            PCPos.IsExecutionInProgress = true;
            this.handler = handler;
            this.expectedResponseCount = expectedResponseCount;
            executionTimer.TimeOut = timeOutPerTransaction * this.expectedResponseCount;
            executionTimer.Start();
            NetworkStream stream;
            try
            {
                Close();
                client = new TcpClient();
                if (!client.ConnectAsync(ip, port).Wait((int)executionTimer.RemainTime()))
                    throw new TimeoutException();
                stream = client.GetStream();
            }
            catch (Exception ex)
            {
                ExecutionError(ex.GetBaseException(), "خطا در اتصال به پوز");
                return;
            }

            if (!CheckTimeOut()) return;
            try
            {
                stream.WriteTimeout = (int)executionTimer.RemainTime();
                stream.Write(command, 0, command.Length);
            }
            catch (Exception ex)
            {
                ExecutionError(ex, "ارسال فرمان موفق نبود");
                return;
            }

            while (this.expectedResponseCount != 0)
            {
                byte[] responseBuffer = new byte[maxCommandLen];
                int len = 0;
                TransactionResult response = null;
                bool goOn = true;
                while (response == null && goOn && len < maxCommandLen)
                {
                    if (!CheckTimeOut()) return;
                    try
                    {
                        stream.ReadTimeout = (int)executionTimer.RemainTime();
                        int bytesRead = stream.Read(responseBuffer, len, maxCommandLen - len);
                        if (bytesRead <= 0)
                        {
                            ExecutionError("پاسخ کاملی از پوز دریافت نشد");
                            return;
                        }
                        len += bytesRead;
                    }
                    catch (Exception ex)
                    {
                        if (!CheckTimeOut()) return;
                        ExecutionError(ex, "دریافت پاسخ ناموفق");
                        return;
                    }
                    if (CommandMessageUtil.ExtractCommandResponse(responseBuffer, len, out goOn, out response))
                    {
                        int responsesLeft = this.expectedResponseCount;
                        TransactionResult result = (TransactionResult)response.Clone();
                        new Thread(delegate()
                        {
                            handler.OnTransactionDone(result);
                            if (responsesLeft == 1 || PosRequestToFinishExecution(result))
                                OnFinish("پایان عملیات");
                        }) { IsBackground = true }.Start();
                        if (PosRequestToFinishExecution(result)) return;
                    }
                }

                this.expectedResponseCount--;
                executionTimer.Stop();
                executionTimer.TimeOut = this.expectedResponseCount * timeOutPerTransaction;
                executionTimer.Start();
                if (!goOn)
                {
                    ExecutionError("فرمت پاسخ دریافتی از پوز معتبر نیست");
                    return;
                }
                if (response == null)
                {
                    ExecutionError("پاسخ کاملی از پوز دریافت نشد");
                    return;
                }
            }
        }

        public override void Close()
        {
            if (client != null)
                client.Close();
        }
    }
}
