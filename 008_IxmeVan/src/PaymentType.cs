namespace IxmeVan
{
    /// <summary>
    /// How an invoice is paid (ClsOrder.AddNewFactor). Naghd (cash) is 1, the kiosk's usual payment.
    /// </summary>
    public enum PaymentType
    {
        Naghd = 1
    }
}
