using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using PosInterface;
using Xunit;

/// <summary>
/// PCPos pays through the terminal stand-in (stubs/PosTerminal, started by stubs/start.sh) on
/// 127.0.0.1:18082 and on the serial line stubs/.ttyPOS1; it approves a whole number of thousands
/// and declines any other amount with code 51.
/// </summary>
public class PCPosTests : ITransactionDoneHandler
{
    readonly List<TransactionResult> results = new List<TransactionResult>();
    readonly ManualResetEvent finished = new ManualResetEvent(false);
    string finishMessage;

    public void OnTransactionDone(TransactionResult result) { lock (results) results.Add(result); }

    public void OnFinish(string message)
    {
        finishMessage = message;
        finished.Set();
    }

    static PCPos Lan()
    {
        var pos = new PCPos();
        pos.InitLAN("127.0.0.1", 18082);
        return pos;
    }

    [Fact]
    public void SyncPaymentOverLanIsApproved()
    {
        PaymentResult paid = Lan().DoSyncPayment("25000", "INV-7", DateTime.Now);

        Assert.Equal(0, paid.ErrorCode);
        Assert.Equal("INV-7", paid.InvoiceNumber);
        Assert.Equal("25000", paid.Amount);
        Assert.Equal(12, paid.RRN.Length);
    }

    [Fact]
    public void SyncPaymentOverLanIsDeclined()
    {
        PaymentResult declined = Lan().DoSyncPayment("25500", "INV-8", DateTime.Now);

        Assert.Equal(51, declined.ErrorCode);
        Assert.Equal("DECLINED", declined.ErrorMsg);
    }

    [Fact]
    public void WithoutATerminalTheSyncPaymentEndsWithTheReason()
    {
        var pos = new PCPos();
        pos.InitLAN("127.0.0.1", 1);

        PaymentResult failed = pos.DoSyncPayment("25000", "INV-9", DateTime.Now);

        Assert.Equal(-1, failed.ErrorCode);
        Assert.StartsWith("خطا در اتصال به پوز", failed.ErrorMsg);
        Assert.False(PCPos.IsExecutionInProgress);
    }

    [Fact]
    public void AsyncPaymentOverTheSerialLine()
    {
        var pos = new PCPos();
        string root = AppDomain.CurrentDomain.BaseDirectory;
        while (!File.Exists(Path.Combine(root, "App.sln"))) root = Path.GetDirectoryName(root.TrimEnd('/'));
        pos.InitSerial(Path.Combine(root, "stubs", ".ttyPOS1"), 19200);

        pos.DoASyncPayment("30000", "INV-10", DateTime.Now, this);

        Assert.True(finished.WaitOne(30000));
        Assert.Equal("پایان عملیات", finishMessage);
        var paid = Assert.IsType<PaymentResult>(Assert.Single(results));
        Assert.Equal(0, paid.ErrorCode);
        Assert.Equal("INV-10", paid.InvoiceNumber);
    }

    [Fact]
    public void BillPaymentAnswersEachBill()
    {
        Lan().DoASyncBillPayment("P1;P2", "B1;B2", DateTime.Now, this);

        Assert.True(finished.WaitOne(30000));
        Assert.Equal("پایان عملیات", finishMessage);
        Assert.Equal(2, results.Count);
        Assert.Equal(new[] { "B1", "B2" }, results.ConvertAll(r => ((BillPaymentResult)r).BillId));
        Assert.All(results, r => Assert.Equal(0, r.ErrorCode));
    }
}
