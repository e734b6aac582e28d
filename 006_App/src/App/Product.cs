/*
 * Holds one product as a mutable bag of values: every field is private and reached only through a
 * property whose getter returns it and whose setter stores the given value as is, with no checks,
 * rounding or links between fields. Until set, strings are null, numbers are zero and flags are
 * false, since nothing initializes them. The only behavior beyond storage is ToString, which
 * yields the name, so any code that turns a product into text shows that name.
 */
using System;

namespace App;

internal class Product
{
    private string compDes;

    /// <summary>
    /// code is a plain int with no uniqueness or range check; two instances may carry the same
    /// value, and zero is both the default and an accepted setting.
    /// </summary>
    private int code;

    /// <summary>
    /// level1 and level2 are stored apart from their text counterparts (level1Description,
    /// level2Description and the Latin ones); setting a number does not refresh its text, so
    /// whoever fills the object must set both to keep them in step.
    /// </summary>
    private int level1;

    private int level2;

    private string name;

    private string latinName;

    private string namePrn;

    private string latinNamePrn;

    /// <summary>
    /// barCode is a string rather than a number, so leading zeros survive: "0012" is kept as
    /// written, whereas an int would hold 12.
    /// </summary>
    private string barCode;

    private int unit;

    private int model;

    private float weight;

    private int numberOfUnit;

    private int productCompany;

    /// <summary>
    /// All price fields are float, which holds integers exactly only up to 16,777,216; a price of
    /// 16,777,217 assigned here reads back as 16,777,216, and fractions such as 0.1 are kept only
    /// approximately.
    /// </summary>
    private float sellPrice;

    private float buyPrice;

    private int btnAscDefault;

    private string unitDescription;

    private string description;

    /// <summary>
    /// type and typeDescription follow the same split as the level fields, so each must be set on
    /// its own to stay consistent.
    /// </summary>
    private int type;

    private int btnTz1No;

    private string technicalNo;

    private string typeDescription;

    private string level1Description;

    private string level1LatinDescription;

    private string level2Description;

    private string level2LatinDescription;

    /// <summary>
    /// sellPrice through sellPrice6 are six independent slots; none is derived from another or from
    /// discount, so changing one leaves the rest as they were.
    /// </summary>
    private float sellPrice2;

    private float sellPrice3;

    /// <summary>
    /// No range is enforced on discount, so negative values or values of any size are accepted.
    /// </summary>
    private float discount;

    private bool mainType;

    private float sellPrice4;

    private float sellPrice5;

    private float sellPrice6;

    /// <summary>
    /// picturePath is stored as text only; nothing here checks that a file exists at that path.
    /// </summary>
    private string picturePath;

    /// <summary>
    /// The four duty and tax flags are independent booleans, each false until set.
    /// </summary>
    private bool dutyBuy;

    private bool dutySale;

    private bool taxBuy;

    private bool taxSale;

    private int categoryShow;

    /// <summary>
    /// The backing field carries a Value suffix because the public property below is itself named
    /// nvcDescription, and a field of the same name in this class would not compile.
    /// </summary>
    private string nvcDescriptionValue;

    private string goodNamePrn2;

    private string goodNamePrn3;

    /// <summary>
    /// avgBuyPrice is an int while buyPrice is a float; copying one into the other needs an
    /// explicit cast, which drops the fraction toward zero, so 12.9 becomes 12 and -12.9 becomes
    /// -12.
    /// </summary>
    private int avgBuyPrice;

    private int inventoryNo;

    /// <summary>
    /// mojodi is a float, unlike the int fields beside it, so it can hold fractional values such as
    /// 2.5.
    /// </summary>
    private float mojodi;

    private int tafsili;

    private string goodName;

    public string CompDes
    {
        get
        {
            return compDes;
        }
        set
        {
            compDes = value;
        }
    }

    public int Code
    {
        get
        {
            return code;
        }
        set
        {
            code = value;
        }
    }

    public int Level1
    {
        get
        {
            return level1;
        }
        set
        {
            level1 = value;
        }
    }

    public int Level2
    {
        get
        {
            return level2;
        }
        set
        {
            level2 = value;
        }
    }

    public string Name
    {
        get
        {
            return name;
        }
        set
        {
            name = value;
        }
    }

    public string LatinName
    {
        get
        {
            return latinName;
        }
        set
        {
            latinName = value;
        }
    }

    public string NamePrn
    {
        get
        {
            return namePrn;
        }
        set
        {
            namePrn = value;
        }
    }

    public string LatinNamePrn
    {
        get
        {
            return latinNamePrn;
        }
        set
        {
            latinNamePrn = value;
        }
    }

    public string BarCode
    {
        get
        {
            return barCode;
        }
        set
        {
            barCode = value;
        }
    }

    public int Unit
    {
        get
        {
            return unit;
        }
        set
        {
            unit = value;
        }
    }

    public int Model
    {
        get
        {
            return model;
        }
        set
        {
            model = value;
        }
    }

    public float Weight
    {
        get
        {
            return weight;
        }
        set
        {
            weight = value;
        }
    }

    public int NumberOfUnit
    {
        get
        {
            return numberOfUnit;
        }
        set
        {
            numberOfUnit = value;
        }
    }

    public int ProductCompany
    {
        get
        {
            return productCompany;
        }
        set
        {
            productCompany = value;
        }
    }

    public float SellPrice
    {
        get
        {
            return sellPrice;
        }
        set
        {
            sellPrice = value;
        }
    }

    public float BuyPrice
    {
        get
        {
            return buyPrice;
        }
        set
        {
            buyPrice = value;
        }
    }

    public int BtnAscDefault
    {
        get
        {
            return btnAscDefault;
        }
        set
        {
            btnAscDefault = value;
        }
    }

    public string UnitDescription
    {
        get
        {
            return unitDescription;
        }
        set
        {
            unitDescription = value;
        }
    }

    public string Description
    {
        get
        {
            return description;
        }
        set
        {
            description = value;
        }
    }

    public int Type
    {
        get
        {
            return type;
        }
        set
        {
            type = value;
        }
    }

    public int BtnTz1No
    {
        get
        {
            return btnTz1No;
        }
        set
        {
            btnTz1No = value;
        }
    }

    public string TechnicalNo
    {
        get
        {
            return technicalNo;
        }
        set
        {
            technicalNo = value;
        }
    }

    public string TypeDescription
    {
        get
        {
            return typeDescription;
        }
        set
        {
            typeDescription = value;
        }
    }

    public string Level1Description
    {
        get
        {
            return level1Description;
        }
        set
        {
            level1Description = value;
        }
    }

    public string Level1LatinDescription
    {
        get
        {
            return level1LatinDescription;
        }
        set
        {
            level1LatinDescription = value;
        }
    }

    public string Level2Description
    {
        get
        {
            return level2Description;
        }
        set
        {
            level2Description = value;
        }
    }

    public string Level2LatinDescription
    {
        get
        {
            return level2LatinDescription;
        }
        set
        {
            level2LatinDescription = value;
        }
    }

    public float SellPrice2
    {
        get
        {
            return sellPrice2;
        }
        set
        {
            sellPrice2 = value;
        }
    }

    public float SellPrice3
    {
        get
        {
            return sellPrice3;
        }
        set
        {
            sellPrice3 = value;
        }
    }

    public float Discount
    {
        get
        {
            return discount;
        }
        set
        {
            discount = value;
        }
    }

    public bool MainType
    {
        get
        {
            return mainType;
        }
        set
        {
            mainType = value;
        }
    }

    public float SellPrice4
    {
        get
        {
            return sellPrice4;
        }
        set
        {
            sellPrice4 = value;
        }
    }

    public float SellPrice5
    {
        get
        {
            return sellPrice5;
        }
        set
        {
            sellPrice5 = value;
        }
    }

    public float SellPrice6
    {
        get
        {
            return sellPrice6;
        }
        set
        {
            sellPrice6 = value;
        }
    }

    public string PicturePath
    {
        get
        {
            return picturePath;
        }
        set
        {
            picturePath = value;
        }
    }

    public bool DutyBuy
    {
        get
        {
            return dutyBuy;
        }
        set
        {
            dutyBuy = value;
        }
    }

    public bool DutySale
    {
        get
        {
            return dutySale;
        }
        set
        {
            dutySale = value;
        }
    }

    public bool TaxBuy
    {
        get
        {
            return taxBuy;
        }
        set
        {
            taxBuy = value;
        }
    }

    public bool TaxSale
    {
        get
        {
            return taxSale;
        }
        set
        {
            taxSale = value;
        }
    }

    public int CategoryShow
    {
        get
        {
            return categoryShow;
        }
        set
        {
            categoryShow = value;
        }
    }

    public string nvcDescription
    {
        get
        {
            return nvcDescriptionValue;
        }
        set
        {
            nvcDescriptionValue = value;
        }
    }

    public string GoodNamePrn2
    {
        get
        {
            return goodNamePrn2;
        }
        set
        {
            goodNamePrn2 = value;
        }
    }

    public string GoodNamePrn3
    {
        get
        {
            return goodNamePrn3;
        }
        set
        {
            goodNamePrn3 = value;
        }
    }

    public int AvgBuyPrice
    {
        get
        {
            return avgBuyPrice;
        }
        set
        {
            avgBuyPrice = value;
        }
    }

    public int InventoryNo
    {
        get
        {
            return inventoryNo;
        }
        set
        {
            inventoryNo = value;
        }
    }

    public float Mojodi
    {
        get
        {
            return mojodi;
        }
        set
        {
            mojodi = value;
        }
    }

    public int Tafsili
    {
        get
        {
            return tafsili;
        }
        set
        {
            tafsili = value;
        }
    }

    public string GoodName
    {
        get
        {
            return goodName;
        }
        set
        {
            goodName = value;
        }
    }

    /// <summary>
    /// Returns Name, so an instance without a name yields null rather than an empty string;
    /// string.Format and string interpolation render that null as empty text.
    /// </summary>
    public override string ToString()
    {
        return Name;
    }
}
