/*
 * Holds one product group's code, two names and a parent flag, each stored by a property with no
 * validation. Like the item record, it is marshaled by reference and exposed to COM through a
 * generated dual interface.
 */
using System;

namespace IxmeVan.Model
{
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
    public class GoodGroup : MarshalByRefObject
    {
        private int m_GroupCode;
        private string m_GroupNameFa;
        private string m_GroupNameEn;
        private bool m_IsParent;

        /// <summary>
        /// It is public and parameterless so COM clients can create it.
        /// </summary>
        public GoodGroup() { }

        public int GroupCode
        {
            get { return m_GroupCode; }
            set { m_GroupCode = value; }
        }

        public string GroupNameFa
        {
            get { return m_GroupNameFa; }
            set { m_GroupNameFa = value; }
        }

        public string GroupNameEn
        {
            get { return m_GroupNameEn; }
            set { m_GroupNameEn = value; }
        }

        public bool IsParent
        {
            get { return m_IsParent; }
            set { m_IsParent = value; }
        }
    }
}
