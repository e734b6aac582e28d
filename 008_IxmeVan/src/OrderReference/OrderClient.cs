namespace IxmeVan.OrderReference
{
    /// <summary>The order client's keep-alive view of the link that Tools.Common keeps.</summary>
    public class OrderClient
    {
        public bool GetRservicProperty()
        {
            return Tools.Common.RservicProperty != 0;
        }
    }
}
