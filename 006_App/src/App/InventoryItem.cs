/*
 * A plain data holder for one goods entry: a type and code, a name and description, and three
 * float amounts, each exposed through a get/set property over its own private field.
 */
using PrisaRo;

namespace App
{
    internal class InventoryItem
    {
        private int goodType;
        private bool mojodiControl;
        private int goodCode;
        private string goodName;
        private string description;
        private float used;
        private float mojodi;
        private float decrease;
        /// <summary>
        /// Each property reads and writes its backing field directly with no checks, so any value,
        /// including a null name or a negative amount, is stored as given.
        /// </summary>
        public int GoodType { get { return goodType; } set { goodType = value; } }
        public bool MojodiControl { get { return mojodiControl; } set { mojodiControl = value; } }
        public int GoodCode { get { return goodCode; } set { goodCode = value; } }
        public string GoodName { get { return goodName; } set { goodName = value; } }
        public string Description { get { return description; } set { description = value; } }
        public float Used { get { return used; } set { used = value; } }
        public float Mojodi { get { return mojodi; } set { mojodi = value; } }
        public float Decrease { get { return decrease; } set { decrease = value; } }
    }
}
