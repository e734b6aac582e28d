using System;
using System.Diagnostics;

namespace PosInterface.CommandExecutor
{
    /// <summary>
    /// Sends one command to the terminal and hands each answer to the handler. Whatever ends the
    /// run (the last answer, an error or the time running out) calls OnFinish, which clears the
    /// busy flag, closes the link and tells the handler once.
    /// </summary>
    abstract class CommandExecuter
    {
        protected const int maxCommandLen = 1024;
        protected int expectedResponseCount;
        protected ExecutionTimer executionTimer = new ExecutionTimer();
        private ITransactionDoneHandler _handler;
        private bool finished;

        protected ITransactionDoneHandler handler
        {
            get { return _handler; }
            set { _handler = value; finished = false; }
        }

        public abstract void ExecuteCommand(byte[] command, ITransactionDoneHandler handler, int expectedResponseCount, int timeOutPerTransaction);

        public abstract void Close();

        /// <summary>False, after ending the run, once the time is up.</summary>
        protected bool CheckTimeOut()
        {
            if (!executionTimer.HasTimedOut()) return true;
            ExecutionError("زمان انتظار برای پاسخ پوز به پایان رسید");
            return false;
        }

        protected void ExecutionError(Exception ex, string message)
        {
            OnFinish(message + ": " + ex.Message);
        }

        protected void ExecutionError(string message)
        {
            OnFinish(message);
        }

        protected void OnFinish(string message)
        {
            lock (this)
            {
                if (finished) return;
                finished = true;
            }
            executionTimer.Stop();
            try { Close(); } catch (Exception) { }
            PCPos.IsExecutionInProgress = false;
            handler.OnFinish(message);
        }

        /// <summary>The terminal ends the run itself with an answer that belongs to no request.</summary>
        protected bool PosRequestToFinishExecution(TransactionResult result)
        {
            return result.Sequence == 0;
        }
    }

    /// <summary>The time left of a run, in milliseconds.</summary>
    class ExecutionTimer
    {
        private readonly Stopwatch watch = new Stopwatch();
        public int TimeOut;

        public void Start() { watch.Reset(); watch.Start(); }

        public void Stop() { watch.Stop(); }

        public bool HasTimedOut() { return watch.ElapsedMilliseconds >= TimeOut; }

        /// <summary>At least 1, since a port's timeouts take no 0.</summary>
        public long RemainTime() { return Math.Max(1, TimeOut - watch.ElapsedMilliseconds); }
    }
}
