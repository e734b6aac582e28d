using System;

namespace IxmeVan.Model
{
    /// <summary>
    /// A good's option (difference) as the kiosk shows and orders it; DifferenceCost is its price.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
    public class Difference : MarshalByRefObject
    {
        private int m_DifferenceCode;
        private string m_DifferenceName;
        private int m_DifferenceCost;

        public Difference() { }

        public int DifferenceCode
        {
            get { return m_DifferenceCode; }
            set { m_DifferenceCode = value; }
        }

        public string DifferenceName
        {
            get { return m_DifferenceName; }
            set { m_DifferenceName = value; }
        }

        public int DifferenceCost
        {
            get { return m_DifferenceCost; }
            set { m_DifferenceCost = value; }
        }
    }
}
