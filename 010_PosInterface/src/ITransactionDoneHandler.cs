/*
 * Callbacks an executor uses to report each received transaction result and the end of a command.
 */
namespace PosInterface
{
    public interface ITransactionDoneHandler
    {
        void OnTransactionDone(TransactionResult result);
        void OnFinish(string message);
    }
}
