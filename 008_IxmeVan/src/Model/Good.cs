/*
 * Holds one sellable item's record as a mutable set of fields. Each property stores or returns its
 * value with no checks or conversion. Deriving from MarshalByRefObject means that, across an
 * application-domain or remoting boundary, the receiver gets a proxy, and every property read or
 * write calls back to the original object.
 */
using System;

namespace IxmeVan.Model
{
    /// <summary>
    /// AutoDual builds a COM class interface from the public members in declaration order, so
    /// adding, removing or reordering properties changes that interface for existing COM clients.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
    public class Good : MarshalByRefObject
    {
        /// <summary>
        /// Until they are set, numeric fields hold zero, booleans are false, and strings and arrays
        /// are null.
        /// </summary>
        private int m_GoodCode;
        private string m_GoodNameFa;
        private string m_GoodNameEn;
        private int m_GoodGroup;
        private double m_SellPrice;
        private double m_GoodAmount;
        private byte[] m_GoodImage;
        private string m_GoodDescription;
        private double m_GoodDiscount;
        private bool m_GoodTaxSale;
        private bool m_GoodDutySale;
        private Difference[] m_GoodDifferences;
        private string m_BarCode;
        private bool m_IsSendToKitchen;
        private string m_Unit;
        private bool m_IsServiceFree;

        /// <summary>
        /// COM clients can create the class only through a public parameterless constructor.
        /// </summary>
        public Good() { }

        public int GoodCode
        {
            get { return m_GoodCode; }
            set { m_GoodCode = value; }
        }

        public string GoodNameFa
        {
            get { return m_GoodNameFa; }
            set { m_GoodNameFa = value; }
        }

        public string GoodNameEn
        {
            get { return m_GoodNameEn; }
            set { m_GoodNameEn = value; }
        }

        public int GoodGroup
        {
            get { return m_GoodGroup; }
            set { m_GoodGroup = value; }
        }

        public double SellPrice
        {
            get { return m_SellPrice; }
            set { m_SellPrice = value; }
        }

        public double GoodAmount
        {
            get { return m_GoodAmount; }
            set { m_GoodAmount = value; }
        }

        /// <summary>
        /// The array is stored and returned by reference, so changing its elements through the
        /// caller's array or through the getter's result changes this item's image.
        /// </summary>
        public byte[] GoodImage
        {
            get { return m_GoodImage; }
            set { m_GoodImage = value; }
        }

        public string GoodDescription
        {
            get { return m_GoodDescription; }
            set { m_GoodDescription = value; }
        }

        public double GoodDiscount
        {
            get { return m_GoodDiscount; }
            set { m_GoodDiscount = value; }
        }

        public bool GoodTaxSale
        {
            get { return m_GoodTaxSale; }
            set { m_GoodTaxSale = value; }
        }

        public bool GoodDutySale
        {
            get { return m_GoodDutySale; }
            set { m_GoodDutySale = value; }
        }

        public Difference[] GoodDifferences
        {
            get { return m_GoodDifferences; }
            set { m_GoodDifferences = value; }
        }

        public string BarCode
        {
            get { return m_BarCode; }
            set { m_BarCode = value; }
        }

        public bool IsSendToKitchen
        {
            get { return m_IsSendToKitchen; }
            set { m_IsSendToKitchen = value; }
        }

        public string Unit
        {
            get { return m_Unit; }
            set { m_Unit = value; }
        }

        public bool IsServiceFree
        {
            get { return m_IsServiceFree; }
            set { m_IsServiceFree = value; }
        }
    }
}
