using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using Xunit;

namespace PrisaRo.Tests
{
    /// <summary>
    /// The database's side of the scale checkout: the procedures ReceiptRepository calls, called as it
    /// calls them (by name, with its parameters), on the SQL Server stand-in (stubs/start.sh).
    /// </summary>
    public class ScaleSaleTests
    {
        const string Database = "Data Source=127.0.0.1,14330;Initial Catalog=Shop;User ID=PrisaRo;Password=PrisaRo";
        static readonly Random Numbers = new Random();

        static DataTable Run(string procedure, params SqlParameter[] parameters)
        {
            using (var connection = new SqlConnection(Database))
            {
                connection.Open();
                var command = new SqlCommand(procedure, connection) { CommandType = CommandType.StoredProcedure };
                command.Parameters.AddRange(parameters);
                var table = new DataTable();
                new SqlDataAdapter(command).Fill(table);
                return table;
            }
        }

        static void Execute(string sql, params object[] values)
        {
            using (var connection = new SqlConnection(Database))
            {
                connection.Open();
                var command = new SqlCommand(sql, connection);
                for (int i = 0; i < values.Length; i++) command.Parameters.AddWithValue("@p" + i, values[i]);
                command.ExecuteNonQuery();
            }
        }

        static SqlParameter In(string name, SqlDbType type, object value)
        {
            return new SqlParameter(name, type) { Value = value };
        }

        /// <summary>A new good with its stock in store 3; returns its code.</summary>
        static int AddGood(string name, int price, double stock, bool stockChecked = true)
        {
            int code = Numbers.Next(100000, int.MaxValue);
            Execute("INSERT INTO ScaleGoods (GoodsCode, GoodsName, SellPrice, MojodiControl) VALUES (@p0, @p1, @p2, @p3)", code, name, price, stockChecked);
            Execute("INSERT INTO ScaleGoodsStock (Inventory, GoodsCode, Mojody) VALUES (3, @p0, @p1)", code, stock);
            return code;
        }

        static SqlParameter[] Receipt(int receipt, int scale, string date)
        {
            return new[] { In("@Serial", SqlDbType.Int, receipt), In("@SaleType", SqlDbType.Int, scale), In("@Cat", SqlDbType.NVarChar, date) };
        }

        [Fact]
        public void A_scale_receipt_is_read_for_its_day_and_not_again_once_sold()
        {
            int receipt = Numbers.Next(1, 9999);
            foreach (int line in new[] { 2, 1 })
                Execute("INSERT INTO ScaleReceiptLines ([Date], [Time], Receipt, ScaleNo, FinalPrice, ItemCode, UnitPrice, ReceiptLine, Amount) VALUES (N'05/09/24', N'10:00', @p0, 7, 95000, @p1, 50000, @p1, 1.5)", receipt, line);

            var lines = Run("[dbo].[spSAccGenText]", Receipt(receipt, 7, "05/09/24"));
            Assert.Equal(new[] { 1, 2 }, lines.Rows.Cast<DataRow>().Select(r => Convert.ToInt32(r["ReceiptLine"])));
            Assert.Equal(95000L, Convert.ToInt64(lines.Rows[0]["FinalPrice"]));
            Assert.Equal(0, Run("[dbo].[spSAccGenText]", Receipt(receipt, 7, "05/09/25")).Rows.Count);

            Run("[dbo].[spAccFillDocGeneratedText4d09]", Receipt(receipt, 7, "05/09/24"));
            Assert.Equal(0, Run("[dbo].[spSAccGenText]", Receipt(receipt, 7, "05/09/24")).Rows.Count);
        }

        [Fact]
        public void The_stock_check_adds_up_a_good_over_its_rows_and_reports_the_shortfall()
        {
            int bread = AddGood("نان", 20000, 1), apple = AddGood("سیب", 50000, 5), bag = AddGood("کیسه", 1000, 0, false);
            // Seven fields a good, as ClsTarazooBarcode writes them: quantity, code, price, discount, 1, receipt type, name.
            string items = "1.5۞" + apple + "۞50000۞10۞1۞3۞سیب۞" + "1۞" + bread + "۞20000۞0۞1۞3۞نان۞" + "1۞" + bread + "۞20000۞0۞1۞3۞نان۞" + "2۞" + bag + "۞1000۞0۞1۞3۞کیسه۞";

            var shortGoods = Run("[dbo].[spAccGetSaleGoodsByCat97ce]", In("@Branch", SqlDbType.Int, 3), In("@PictureData", SqlDbType.NVarChar, items));

            var row = Assert.Single(shortGoods.Rows.Cast<DataRow>());
            Assert.Equal(bread, Convert.ToInt32(row["GoodsCode"]));
            Assert.Equal(1.0, Convert.ToDouble(row["Decrease"]));
        }

        [Fact]
        public void Saving_a_sale_numbers_its_document_and_takes_its_goods_off_the_stock()
        {
            int apple = AddGood("سیب", 50000, 5);
            string items = "1.5۞" + apple + "۞50000۞10۞1۞3۞سیب۞";
            string[] names = { "@DocGeneratedTextID", "@Date", "@Discount", "@Tax", "@ScaleNo", "@ItemCode", "@UnitPrice", "@ReceiptLine", "@Rounding", "@FinalAllPrice", "@Price", "@PictureData", "@PictureXML", "@IsManual", "@DoLoadFromStore", "@StationName", "@IP", "@Branch" };
            SqlDbType[] types = { SqlDbType.Int, SqlDbType.Int, SqlDbType.Int, SqlDbType.Int, SqlDbType.Int, SqlDbType.Int, SqlDbType.Bit, SqlDbType.Int, SqlDbType.Int, SqlDbType.Int, SqlDbType.NVarChar, SqlDbType.NVarChar, SqlDbType.NText, SqlDbType.Bit, SqlDbType.Int, SqlDbType.NVarChar, SqlDbType.NVarChar, SqlDbType.Int };
            object[] values = { 2, -1, 7500, 0, 0, 0, 1, 1, 0, 4, "05/09/24", items, "۞0۞1۞1۞4۞9۞050924۞75000۞۞0۞0۞۞0۞-۞-۞-1۞6۞TR1۞6037۞", 1, 0, "", "", 3 };
            long[] documents = new long[2];
            for (int sale = 0; sale < 2; sale++)
                using (var connection = new SqlConnection(Database))
                {
                    connection.Open();
                    var command = new SqlCommand("[dbo].[spAccSetDocGeneratedText3703]", connection) { CommandType = CommandType.StoredProcedure };
                    for (int i = 0; i < names.Length; i++) command.Parameters.Add(In(names[i], types[i], values[i]));
                    command.Parameters.Add(new SqlParameter("@BarcodeQuantity", SqlDbType.BigInt) { Direction = ParameterDirection.Output });
                    command.ExecuteNonQuery();
                    documents[sale] = Convert.ToInt64(command.Parameters["@BarcodeQuantity"].Value);
                }

            Assert.True(documents[0] >= 1 && documents[1] > documents[0]);
            var good = Run("[dbo].[spGetGoodsDataByCode1d58]", In("@GoodsCode", SqlDbType.Int, apple), In("@Branch", SqlDbType.Int, 3), In("@DoLoadFromStore", SqlDbType.SmallInt, 0), In("@ShowZeroMojodi", SqlDbType.Bit, 1));
            Assert.Equal(2.0, Convert.ToDouble(good.Rows[0]["Mojody"]));
        }
    }
}
