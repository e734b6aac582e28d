/*
 * Reads and writes sales receipts, products, stock-based invoice totals and station lookups
 * through SQL Server stored procedures. Each public method builds an array of typed parameters
 * with SqlConnectionHelper, runs one procedure through SqlHelper, and maps the returned DataTable
 * rows into SaleRecord, Product, InventoryItem or StationType objects with ConversionHelper. The
 * class holds no fields, so calls share no state and can run in any order. The one chain is
 * CalculateInvoiceTotals, which sums a product list in memory and then calls GetSumAmount,
 * GetTaxAmount and GetRoundingCode in turn, each a separate database round trip. Errors from the
 * database or from conversion are not handled here; the catch blocks throw them on to the caller.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace App
{
internal class ReceiptRepository
{
    #region BDocGeneratedText

	/// <summary>
	/// Returns one SaleRecord per row from spSAccGenText for the given serial, sale type and cat,
	/// in the order the procedure returns them. If there is no table or no rows, it returns an
	/// empty list, never null. Every column is read through a ConversionHelper call that is given a
	/// fallback value (0, 0L, 0f or ""). Each named column must still exist in the table, because
	/// the DataRow indexer throws ArgumentException for an unknown column name.
	/// </summary>
	public List<SaleRecord> GetReceiptList(int saleSerial, int saleType, string cat)
	{
        var ret = new List<SaleRecord>();
		try
		{
            var prms = new[]{
                SqlConnectionHelper.CreateInputParameter("@Serial", SqlDbType.Int, 4, saleSerial),
                SqlConnectionHelper.CreateInputParameter("@SaleType", SqlDbType.Int, 4, saleType),
                SqlConnectionHelper.CreateInputParameter("@Cat", SqlDbType.NVarChar, 8, cat),
                };
            var dt = SqlHelper.ExecuteStoredProcedureTable(true, "[dbo].[spSAccGenText]", prms);
			if ((dt == null || dt.Rows.Count==0)) return ret;
			foreach (DataRow dataRow in dt.Rows)
			{
                var saleRecord = new SaleRecord();
                saleRecord.ID = ConversionHelper.ToInt64OrDefault(dataRow["ID"], 0L);
                saleRecord.Date = ConversionHelper.ToStringOrDefault(dataRow["Date"], "");
                saleRecord.Time = ConversionHelper.ToStringOrDefault(dataRow["Time"], "");
                saleRecord.Receipt = ConversionHelper.ToInt32OrDefault(dataRow["Receipt"], 0);
                saleRecord.ScaleNo = ConversionHelper.ToInt32OrDefault(dataRow["ScaleNo"], 0);
                saleRecord.FinalPrice = ConversionHelper.ToInt64OrDefault(dataRow["FinalPrice"], 0L);
                saleRecord.ItemCode = ConversionHelper.ToInt32OrDefault(dataRow["ItemCode"], 0);
                saleRecord.UnitPrice = ConversionHelper.ToInt32OrDefault(dataRow["UnitPrice"], 0);
                saleRecord.ReceiptLine = ConversionHelper.ToInt32OrDefault(dataRow["ReceiptLine"], 0);
                saleRecord.Amount = ConversionHelper.ToSingleOrDefault(dataRow["Amount"], 0f);
                ret.Add(saleRecord);
			}
		}
		catch (Exception exception)
		{
			throw exception;
		}
        // Shrinks the list's spare capacity after the last row is added. The empty-row path
        // returns before this step, so it has no effect on that result.
        ret.TrimExcess();
        return ret;
	}

    /// <summary>
    /// Runs spAccFillDocGeneratedText4d09 with the same three parameters as GetReceiptList and
    /// discards the scalar result. It returns true whenever the call completes; a failure comes
    /// back as an exception, so no path returns false.
    /// </summary>
    public bool ExecuteReceiptCommand(int saleSerial, int saleType, string cat)
    {
        try
        {
            var prms = new[]{
                SqlConnectionHelper.CreateInputParameter("@Serial", SqlDbType.Int, 4, saleSerial),
                SqlConnectionHelper.CreateInputParameter("@SaleType", SqlDbType.Int, 4, saleType),
                SqlConnectionHelper.CreateInputParameter("@Cat", SqlDbType.NVarChar, 8, cat),
                };
            // Passes the full parameter count (3) here, whereas InsertReceipt passes one less than
            // its array length.
            SqlHelper.ExecuteScalar(true, "[dbo].[spAccFillDocGeneratedText4d09]", prms.Length, prms);
            return true;
        }
        catch (Exception exception)
        {
            throw exception;
        }
    }

    public long InsertReceipt(int iD, int date, int discount, int tax, int scaleNo, int itemCode, bool unitPrice, int receiptLine, int rounding, int finalAllPrice, string price, string pictureData, string pictureXml, bool isManual, int florinDouzdahom, string stationName, string iP, int branch, int barcodeQuantity)
    {
        long ret = 0;
        try
        {
            // Bool arguments are sent to Bit parameters as 1 or 0. florinDouzdahom is bound to
            // @DoLoadFromStore. The picture parameters are sized from the string: null or empty
            // gives size 1, and "abc" gives 3 + 1 = 4.
            var prms = new[]{
                SqlConnectionHelper.CreateInputParameter("@DocGeneratedTextID", SqlDbType.Int, 4, iD),
                SqlConnectionHelper.CreateInputParameter("@Date", SqlDbType.Int, 4, date),
                SqlConnectionHelper.CreateInputParameter("@Discount", SqlDbType.Int, 4, discount),
                SqlConnectionHelper.CreateInputParameter("@Tax", SqlDbType.Int, 4, tax),
                SqlConnectionHelper.CreateInputParameter("@ScaleNo", SqlDbType.Int, 4, scaleNo),
                SqlConnectionHelper.CreateInputParameter("@ItemCode", SqlDbType.Int, 4, itemCode),
                SqlConnectionHelper.CreateInputParameter("@UnitPrice", SqlDbType.Bit, 1, unitPrice ? 1 : 0),
                SqlConnectionHelper.CreateInputParameter("@ReceiptLine", SqlDbType.Int, 4, receiptLine),
                SqlConnectionHelper.CreateInputParameter("@Rounding", SqlDbType.Int, 4, rounding),
                SqlConnectionHelper.CreateInputParameter("@FinalAllPrice", SqlDbType.Int, 4, finalAllPrice),
                SqlConnectionHelper.CreateInputParameter("@Price", SqlDbType.NVarChar, 50, price),
                SqlConnectionHelper.CreateInputParameter("@PictureData", SqlDbType.NVarChar, string.IsNullOrEmpty(pictureData) ? 1 : pictureData.Length + 1, pictureData),
                SqlConnectionHelper.CreateInputParameter("@PictureXML", SqlDbType.NText, string.IsNullOrEmpty(pictureXml) ? 1 : pictureXml.Length + 1, pictureXml),
                SqlConnectionHelper.CreateInputParameter("@IsManual", SqlDbType.Bit, 1, isManual ? 1 : 0),
                SqlConnectionHelper.CreateInputParameter("@DoLoadFromStore", SqlDbType.Int, 4, florinDouzdahom),
                SqlConnectionHelper.CreateInputParameter("@StationName", SqlDbType.NVarChar, 150, stationName),
                SqlConnectionHelper.CreateInputParameter("@IP", SqlDbType.NVarChar, 255, iP),
                SqlConnectionHelper.CreateInputParameter("@Branch", SqlDbType.Int, 4, branch),
                SqlConnectionHelper.CreateOutputParameter("@BarcodeQuantity", SqlDbType.BigInt, 8),
                };
            // The array holds 19 parameters, and the count passed is prms.Length - 1 = 18, one
            // less than the number of entries built.
            var scalar = SqlHelper.ExecuteScalar(false, "[dbo].[spAccSetDocGeneratedText3703]", prms.Length - 1, prms);
            if (scalar == null) return ret;
            ret = ConversionHelper.ToInt64OrDefault(scalar, 0L);
        }
        catch (Exception exception)
        {
            throw exception;
        }
        return ret;
    }

    /// <summary>
    /// Runs spAccGetMaxDocGeneratedText with no parameters and reads the Receipt column. If several
    /// rows come back, each one overwrites ret, so the last row's value is returned. It returns 0
    /// when there are no rows.
    /// </summary>
    public int GetMaxCode()
    {
        int ret = 0;
        try
        {
            var dt = SqlHelper.ExecuteQueryTable(false, "[dbo].[spAccGetMaxDocGeneratedText]", null);
            if (dt == null || dt.Rows.Count == 0) return ret;
            foreach (DataRow dataRow in dt.Rows)
                ret = ConversionHelper.ToInt32OrDefault(dataRow["Receipt"], 0);
        }
        catch (Exception exception)
        {
            throw exception;
        }
        return ret;
    }

    #endregion

    #region BGoods

    #region GeterforSlave

	/// <summary>
	/// Maps a full goods row into a Product, reading the row's column names into differently named
	/// properties, for example GoodsCode into Code and NamePrint into NamePrn. Every listed column
	/// must be present in the row. GoodName is copied from Name after mapping, so both hold the
	/// GoodsName text.
	/// </summary>
	private Product GetGoodsTableFromDataRow(DataRow dataRow)
	{
        var ret = new Product();
        ret.Code = ConversionHelper.ToInt32OrDefault(dataRow["GoodsCode"], 0);
        ret.Level1 = ConversionHelper.ToInt32OrDefault(dataRow["Level1"], 0);
        ret.Level2 = ConversionHelper.ToInt32OrDefault(dataRow["Level2"], 0);
        ret.Name = ConversionHelper.ToStringOrDefault(dataRow["GoodsName"], "");
        ret.LatinName = ConversionHelper.ToStringOrDefault(dataRow["LatinName"], "");
        ret.NamePrn = ConversionHelper.ToStringOrDefault(dataRow["NamePrint"], "");
        ret.LatinNamePrn = ConversionHelper.ToStringOrDefault(dataRow["LatinNamePrint"], "");
        ret.BarCode = ConversionHelper.ToStringOrDefault(dataRow["BarCode"], "");
        ret.Unit = ConversionHelper.ToInt32OrDefault(dataRow["Unit"], 0);
        ret.Model = ConversionHelper.ToInt32OrDefault(dataRow["Model"], 0);
        ret.Weight = ConversionHelper.ToSingleOrDefault(dataRow["Weight"], 0);
        ret.NumberOfUnit = ConversionHelper.ToInt32OrDefault(dataRow["NumberOfUnit"], 0);
        ret.SellPrice = ConversionHelper.ToSingleOrDefault(dataRow["SellPrice"], 0);
        ret.BuyPrice = ConversionHelper.ToSingleOrDefault(dataRow["BuyPrice"], 0);
        ret.BtnAscDefault = ConversionHelper.ToInt32OrDefault(dataRow["BtnAscDefault"], 0);
        ret.UnitDescription = ConversionHelper.ToStringOrDefault(dataRow["UnitDescription"], "");
        ret.Description = ConversionHelper.ToStringOrDefault(dataRow["Description"], "");
        ret.Type = ConversionHelper.ToInt32OrDefault(dataRow["Type"], 0);
        ret.BtnTz1No = ConversionHelper.ToInt32OrDefault(dataRow["BtnTz1No"], 0);
        ret.TechnicalNo = ConversionHelper.ToStringOrDefault(dataRow["TechnicalNo"], "");
        ret.SellPrice2 = ConversionHelper.ToSingleOrDefault(dataRow["SellPrice2"], 0);
        ret.SellPrice3 = ConversionHelper.ToSingleOrDefault(dataRow["SellPrice3"], 0);
        ret.Discount = ConversionHelper.ToSingleOrDefault(dataRow["Discount"], 0);
        ret.MainType = ConversionHelper.ToBooleanOrDefault(dataRow["MainType"], false);
        ret.SellPrice4 = ConversionHelper.ToSingleOrDefault(dataRow["SellPrice4"], 0);
        ret.SellPrice5 = ConversionHelper.ToSingleOrDefault(dataRow["SellPrice5"], 0);
        ret.SellPrice6 = ConversionHelper.ToSingleOrDefault(dataRow["SellPrice6"], 0);
        ret.PicturePath = ConversionHelper.ToStringOrDefault(dataRow["PicturePath"], "");
        ret.DutyBuy = ConversionHelper.ToBooleanOrDefault(dataRow["DutyBuy"], false);
        ret.DutySale = ConversionHelper.ToBooleanOrDefault(dataRow["DutySale"], false);
        ret.TaxBuy = ConversionHelper.ToBooleanOrDefault(dataRow["TaxBuy"], false);
        ret.TaxSale = ConversionHelper.ToBooleanOrDefault(dataRow["TaxSale"], false);
        ret.GoodName = ret.Name;
        return ret;
    }

    /// <summary>
    /// Fills only the columns that GetGood's procedure is read for: code, name, unit, price,
    /// discount and the sale duty and tax flags. Every other Product property keeps its default
    /// value. GoodName mirrors Name as in the full mapper.
    /// </summary>
    private Product GetGoodsTableFromAllDataRow(DataRow dataRow)
    {
        var ret = new Product();
        ret.Code = ConversionHelper.ToInt32OrDefault(dataRow["GoodsCode"], 0);
        ret.Name = ConversionHelper.ToStringOrDefault(dataRow["GoodsName"], "");
        ret.Unit = ConversionHelper.ToInt32OrDefault(dataRow["Unit"], 0);
        ret.SellPrice = ConversionHelper.ToSingleOrDefault(dataRow["SellPrice"], 0);
        ret.Discount = ConversionHelper.ToSingleOrDefault(dataRow["Discount"], 0);
        ret.DutySale = ConversionHelper.ToBooleanOrDefault(dataRow["DutySale"], false);
        ret.TaxSale = ConversionHelper.ToBooleanOrDefault(dataRow["TaxSale"], false);
        ret.GoodName = ret.Name;
        return ret;
    }

    #endregion

	/// <summary>
	/// Returns the Product for a goods code from spGetGoodsDataByCode1d58, or null when no rows
	/// come back. If several rows come back, each builds a new Product and the last one is
	/// returned. Inventory and Mojody are read on top of the shared mapping.
	/// </summary>
	public Product GetGood(int goodCode, int branch, bool doLoadFromStore, int saleType)
	{
        Product ret = null;
		try
		{
            // saleType is bound to @DoLoadFromStore as a SmallInt, and doLoadFromStore is bound to
            // @ShowZeroMojodi as a Bit.
            var prms = new[] {
                    SqlConnectionHelper.CreateInputParameter("@GoodsCode", SqlDbType.Int, 4, goodCode),
                    SqlConnectionHelper.CreateInputParameter("@Branch", SqlDbType.Int, 4, branch),
                    SqlConnectionHelper.CreateInputParameter("@DoLoadFromStore", SqlDbType.SmallInt, 2, saleType),
                    SqlConnectionHelper.CreateInputParameter("@ShowZeroMojodi", SqlDbType.Bit, 1, doLoadFromStore ? 1 : 0)
                };
            var dt = SqlHelper.ExecuteStoredProcedureTable(false, "[dbo].[spGetGoodsDataByCode1d58]", prms);
            if ((dt == null || dt.Rows.Count == 0)) return ret;
            foreach (DataRow dataRow in dt.Rows)
            {
                ret = GetGoodsTableFromAllDataRow(dataRow);
                ret.InventoryNo = ConversionHelper.ToInt32OrDefault(dataRow["Inventory"], 0);
                ret.Mojodi = ConversionHelper.ToSingleOrDefault(dataRow["Mojody"], 0);
            }
		}
		catch (Exception exception)
		{
			throw exception;
		}
		return ret;
    }

    /// <summary>
    /// Sums a product list into four totals and returns them through the out parameters. The outs
    /// are set to zero first, so they are assigned even when the empty-list check throws. Each
    /// product is weighted by Mojodi times SellPrice. That base goes into the duty sum when
    /// DutySale is set, into the tax sum when TaxSale is set, and always into the running total,
    /// and its Discount percent goes into the discount sum. The method returns true or throws.
    /// </summary>
    public bool CalculateInvoiceTotals(List<Product> data, out double finalPrice, out double finalSumPriceDecrease, out double finalSumPriceDecreaseSum, out double finalSumPriceIncreaseSum)
    {
        finalPrice = 0;
        finalSumPriceDecrease = 0;
        finalSumPriceDecreaseSum = 0;
        finalSumPriceIncreaseSum = 0;
        // A null or empty list throws a plain Exception whose message starts with "500-".
        if (data == null || data.Count == 0) throw new Exception("500- هیچ داده ایی برای محاسبت مبلغ پیدا نشد");
        double priceWithoutVAT = 0;
        double priceVAT = 0;
        double priceDecrease = 0;
        double addtionalPrice = 0;
        foreach (Product good in data)
        {
            // Items with zero or negative Mojodi add nothing to any sum. For example, A has Mojodi
            // 2, SellPrice 100, DutySale set and Discount 10; B has Mojodi 0. B is skipped, A adds
            // 200 to the duty sum, 20 to the discount sum and 200 to the total, and the tax sum
            // stays 0.
            if (good.Mojodi <= 0)
                continue;
            priceWithoutVAT += good.Mojodi * good.SellPrice * (good.DutySale ? 1 : 0);
            priceVAT += good.Mojodi * good.SellPrice * (good.TaxSale ? 1 : 0);
            priceDecrease += good.Mojodi * good.SellPrice * (good.Discount * 0.01);
            addtionalPrice += good.Mojodi * good.SellPrice;
        }
        // The doubles are turned into floats by formatting and then parsing them with the current
        // culture. finalSumPriceDecrease is still 0 at this point, so both procedures receive a
        // Discount of 0. The tax-flagged sum goes through GetSumAmount, and the duty-flagged sum
        // goes through GetTaxAmount.
        priceVAT = GetSumAmount(float.Parse(string.Concat(priceVAT)), float.Parse(string.Concat(finalSumPriceDecrease)), 0f, 0f, 0f);
        priceWithoutVAT = GetTaxAmount(float.Parse(string.Concat(priceWithoutVAT)), float.Parse(string.Concat(finalSumPriceDecrease)), 0f, 0f, 0f);
        // The total becomes the base sum plus both procedure results minus the discount sum. In
        // the example that is 200 + GetTaxAmount(200) + GetSumAmount(0) - 20.
        addtionalPrice += priceWithoutVAT + priceVAT - priceDecrease;

        // Convert.ToInt64 rounds the total to the nearest whole number, with ties going to the
        // even value, and throws OverflowException outside the long range. The rounding amount
        // returned by the procedure is then subtracted from the unrounded double total.
        int SumLen = GetRoundingCode(Convert.ToInt64(addtionalPrice));
        addtionalPrice -= SumLen;
        finalPrice = addtionalPrice;
        // finalSumPriceDecreaseSum receives the GetSumAmount result, and finalSumPriceIncreaseSum
        // receives the GetTaxAmount result.
        finalSumPriceDecrease = priceDecrease;
        finalSumPriceDecreaseSum = priceVAT;
        finalSumPriceIncreaseSum = priceWithoutVAT;
        return true;
    }

    /// <summary>
    /// Sends the five amounts as SQL Float parameters to CalculatePriceVATed70f and returns the
    /// Value column of the last row, or 0 when there are no rows. GetTaxAmount below has the same
    /// shape and calls CalculatePriceDutyce4d instead.
    /// </summary>
    public float GetSumAmount(float Amount, float Discount, float Addition, float Tax, float Rounding)
    {
        float Value = 0f;
        try
        {
            var prms = new[] { SqlConnectionHelper.CreateInputParameter("@Amount", SqlDbType.Float, 8, Amount), SqlConnectionHelper.CreateInputParameter("@Discount", SqlDbType.Float, 8, Discount), SqlConnectionHelper.CreateInputParameter("@Addition", SqlDbType.Float, 8, Addition), SqlConnectionHelper.CreateInputParameter("@Tax", SqlDbType.Float, 8, Tax), SqlConnectionHelper.CreateInputParameter("@Rounding", SqlDbType.Float, 8, Rounding) };
            var dt = SqlHelper.ExecuteStoredProcedureTable(false, "[dbo].[CalculatePriceVATed70f]", prms);
            if ((dt == null || dt.Rows.Count == 0)) return Value;
            foreach (DataRow dataRow in dt.Rows)
                Value = ConversionHelper.ToSingleOrDefault(dataRow["Value"], 0f);
        }
        catch (Exception exception)
        {
            throw exception;
        }
        return Value;
    }

    /// <summary>
    /// Like GetSumAmount, it returns the last row's Value, or 0 when the procedure returns no rows.
    /// </summary>
    public float GetTaxAmount(float Amount, float Discount, float Addition, float Tax, float Rounding)
    {
        float Value = 0f;
        try
        {
            var prms = new[] { SqlConnectionHelper.CreateInputParameter("@Amount", SqlDbType.Float, 8, Amount), SqlConnectionHelper.CreateInputParameter("@Discount", SqlDbType.Float, 8, Discount), SqlConnectionHelper.CreateInputParameter("@Addition", SqlDbType.Float, 8, Addition), SqlConnectionHelper.CreateInputParameter("@Tax", SqlDbType.Float, 8, Tax), SqlConnectionHelper.CreateInputParameter("@Rounding", SqlDbType.Float, 8, Rounding) };
            var dt = SqlHelper.ExecuteStoredProcedureTable(false, "[dbo].[CalculatePriceDutyce4d]", prms);
            if ((dt == null || dt.Rows.Count == 0)) return Value;
            foreach (DataRow dataRow in dt.Rows)
                Value = ConversionHelper.ToSingleOrDefault(dataRow["Value"], 0f);
        }
        catch (Exception exception)
        {
            throw exception;
        }
        return Value;
    }

    /// <summary>
    /// Passes the price as a BigInt to GetFlorinDouzdahomLen4653 and returns the last row's Value,
    /// or 0. CalculateInvoiceTotals subtracts this result from its total.
    /// </summary>
    public int GetRoundingCode(long Price)
    {
        int Value = 0;
        try
        {
            var prms = new[] { SqlConnectionHelper.CreateInputParameter("@Price", SqlDbType.BigInt, 8, Price) };
            var dt = SqlHelper.ExecuteStoredProcedureTable(false, "[dbo].[GetFlorinDouzdahomLen4653]", prms);
            if ((dt == null || dt.Rows.Count == 0)) return Value;
            foreach (DataRow dataRow in dt.Rows)
                Value = ConversionHelper.ToInt32OrDefault(dataRow["Value"], 0);
        }
        catch (Exception exception)
        {
            throw exception;
        }
        return Value;
    }

    public List<InventoryItem> GetGoodsByType(int branch, string cat)
	{
        var ret = new List<InventoryItem>();
		try
		{
            var prms = new[] {
                    SqlConnectionHelper.CreateInputParameter("@Branch", SqlDbType.Int, 4, branch),
                    SqlConnectionHelper.CreateInputParameter("@PictureData", SqlDbType.NVarChar, string.IsNullOrEmpty(cat) ? 1 : cat.Length + 1, cat)
                    };
            var dt = SqlHelper.ExecuteStoredProcedureTable(false, "[dbo].[spAccGetSaleGoodsByCat97ce]", prms);
            if ((dt == null || dt.Rows.Count == 0)) return ret;
            foreach (DataRow dataRow in dt.Rows)
            {
                var item = new InventoryItem();
                item.GoodType = ConversionHelper.ToInt32OrDefault(dataRow["Type"], 0);
                item.MojodiControl = ConversionHelper.ToBooleanOrDefault(dataRow["MojodiControl"], false);
                item.GoodCode = ConversionHelper.ToInt32OrDefault(dataRow["GoodsCode"], 0);
                item.GoodName = ConversionHelper.ToStringOrDefault(dataRow["GoodsName"], "");
                item.Description = ConversionHelper.ToStringOrDefault(dataRow["Description"], "");
                item.Used = ConversionHelper.ToSingleOrDefault(dataRow["Used"], 0);
                item.Mojodi = ConversionHelper.ToSingleOrDefault(dataRow["Mojody"], 0);
                item.Decrease = ConversionHelper.ToSingleOrDefault(dataRow["Decrease"], 0);
                ret.Add(item);
            }
		}
		catch (Exception exception)
		{
            throw exception;
		}
        ret.TrimExcess();
        return ret;
        
	}

	public PrisaRo.StationType GetStation(int stationIP)
	{
        PrisaRo.StationType ret = null;
		try
		{
            var prms = new[] {SqlConnectionHelper.CreateInputParameter("@StationNO", SqlDbType.Int, 4, stationIP)};
            var dt = SqlHelper.ExecuteStoredProcedureTable(false, "[dbo].[spAccGetStationByIP]", prms);
            if ((dt == null || dt.Rows.Count == 0)) return ret;
            foreach (DataRow dataRow in dt.Rows)
            {
                ret = new PrisaRo.StationType();
                ret.IP = ConversionHelper.ToStringOrDefault(dataRow["IP"], "");
                ret.StationName = ConversionHelper.ToStringOrDefault(dataRow["StationName"], "");
                ret.Branch = ConversionHelper.ToInt32OrDefault(dataRow["Branch"], 0);
            }
		}
		catch (Exception exception)
		{
			throw exception;
		}
		return ret;
	}

    /// <summary>
    /// Loads every row of spAccGetSaleCat and scans them in order. It returns the Cat column of the
    /// first row whose StationNo equals the argument, and 0 when no row matches or the table is
    /// empty. Because each call reads the whole table, the cost grows with the number of rows.
    /// </summary>
    public int FindBranchNo(int stationIP)
	{
        int ret = 0;
		try
		{
            var dt = SqlHelper.ExecuteQueryTable(false, "[dbo].[spAccGetSaleCat]", null);
            if ((dt == null || dt.Rows.Count == 0)) return ret;
            foreach (DataRow dataRow in dt.Rows)
            {
                if (ConversionHelper.ToInt32OrDefault(dataRow["StationNo"], 0) == stationIP){ 
                    ret = ConversionHelper.ToInt32OrDefault(dataRow["Cat"], 0);
                    return ret;    
                }
            }
		}
		catch (Exception exception)
		{
			throw exception;
		}
		return ret;
    }

    #endregion

}
}
