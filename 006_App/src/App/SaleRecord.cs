/*
 * Holds one sale line as a mutable set of values, each read and written through a property that
 * passes it straight through with no checks. No field is computed from another: the final price is
 * stored as given, not derived from unit price and amount.
 */
namespace App;

internal class SaleRecord
{
    private long id;

    /// <summary>
    /// Date and time are separate strings, so no format or validity is enforced and comparing them
    /// orders text, not moments: "9:05" sorts after "10:00".
    /// </summary>
    private string date;

    private string time;

    private int receipt;

    private int scaleNo;

    /// <summary>
    /// finalPrice is a long while unitPrice is an int, so it can hold values above int's
    /// 2,147,483,647 ceiling.
    /// </summary>
    private long finalPrice;

    private int itemCode;

    private int unitPrice;

    private int receiptLine;

    /// <summary>
    /// amount is a float, so it carries fractions such as 0.75 that the int fields cannot.
    /// </summary>
    private float amount;

    public long ID
    {
        get
        {
            return id;
        }
        set
        {
            id = value;
        }
    }

    public string Date
    {
        get
        {
            return date;
        }
        set
        {
            date = value;
        }
    }

    public string Time
    {
        get
        {
            return time;
        }
        set
        {
            time = value;
        }
    }

    public int Receipt
    {
        get
        {
            return receipt;
        }
        set
        {
            receipt = value;
        }
    }

    public int ScaleNo
    {
        get
        {
            return scaleNo;
        }
        set
        {
            scaleNo = value;
        }
    }

    public long FinalPrice
    {
        get
        {
            return finalPrice;
        }
        set
        {
            finalPrice = value;
        }
    }

    public int ItemCode
    {
        get
        {
            return itemCode;
        }
        set
        {
            itemCode = value;
        }
    }

    public int UnitPrice
    {
        get
        {
            return unitPrice;
        }
        set
        {
            unitPrice = value;
        }
    }

    public int ReceiptLine
    {
        get
        {
            return receiptLine;
        }
        set
        {
            receiptLine = value;
        }
    }

    public float Amount
    {
        get
        {
            return amount;
        }
        set
        {
            amount = value;
        }
    }
}
