using System;

namespace IxmeVan.Model
{
    /// <summary>
    /// A serve place (where an order is served) as ClsOrder.GetAllServePlace lists it.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
    public class ServePlace : MarshalByRefObject
    {
        private int m_PlaceCode;
        private string m_PlaceName;

        public ServePlace() { }

        public int PlaceCode
        {
            get { return m_PlaceCode; }
            set { m_PlaceCode = value; }
        }

        public string PlaceName
        {
            get { return m_PlaceName; }
            set { m_PlaceName = value; }
        }
    }
}
