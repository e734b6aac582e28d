using System.Runtime.InteropServices;

namespace PosInterface
{
    [ClassInterface(ClassInterfaceType.AutoDual)]
    public class Enums
    {
       
        /// <summary>
        /// Lists the link types a terminal can be reached over.
        /// </summary>
        public enum ComunicationType
        {
            None,
            SerialPort,
            LAN
        }

     

        /// <summary>
        /// The numeric values are explicit, so they stay fixed for COM clients.
        /// </summary>
        public enum TransactionType
        {
            Payment = 1,
            Bill = 2
        }
    }
}
