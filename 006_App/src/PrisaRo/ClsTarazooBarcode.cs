/*
 * Checks a sale barcode printed by a scale against the stored receipt and, once paid, records that
 * receipt as a sales document. The constructor reads numeric settings from text files and sets two
 * shared strings on ConversionHelper. It also loads two ids from the repository and checks that
 * this machine's name and IPv4 address match the configured station. Any setup failure shows a
 * message box and ends the process. AnalyseBarcode decodes the barcode, reloads the receipt lines,
 * checks prices and stock and returns the recomputed total. InsertFactor repeats those checks from
 * the receipt and scale numbers and writes the document, and both public methods report failure by
 * throwing Exception.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.IO;
using App;

namespace PrisaRo
{
    public class ClsTarazooBarcode
    {
        /// <summary>
        /// Set first in the constructor, before any check runs; only CheckStarted reads it.
        /// </summary>
        bool Started = false;
        /// <summary>
        /// These ids stay 0 until LoadConfig or GetSaveConfig sets them, and LoadConfig passes 0 as
        /// the fallback when a file's text does not convert.
        /// </summary>
        int CashierReceiptTypeId = 0;
        int BranchNo = 0;
        int CashierPayTypeId = 0;
        int PishFactorReceiptTypeId = 0;
        int DefaultWeightUnitId = 0;
        /// <summary>
        /// LoadConfig sets this to false when CheckAmountInFactor.txt holds TRUE in any letter case
        /// after trimming, and to true for any other text. While it is true, both public methods
        /// reject receipts whose stock falls short.
        /// </summary>
        bool CheckAmountInFactor = true;
        int StationTypeId = 0;
        
        public ClsTarazooBarcode()
        {
            Started = true;
            // Only this one file is checked up front. A missing file for the other settings in
            // LoadConfig surfaces as an exception thrown out of the constructor.
            if (System.IO.File.Exists(LocalPath("C:\\ZenlaRixConfig\\StationType.txt")) == false)
            {
                ShowError("فايل آمادهسازي سيستم وجود ندارد");
                return;
            }
            // The order matters: GetSaveConfig passes CashierPayTypeId and CheckStation uses
            // StationTypeId, and both are read here. A failed step has already ended the process
            // through ShowError.
            LoadConfig();
            if (GetSaveConfig() == false) return;
            if (CheckStation(true) == false) return;

        }
       
        /// <summary>
        /// With HasError true, a mismatch is shown and the process exits. With false, the exception
        /// goes to the caller instead.
        /// </summary>
        bool CheckStation(bool HasError = true)
        {
            string CurrentDeviceName = "";
            string CurrentIP = "";
            StationType currentStation;
            
            try
            {
                CurrentDeviceName = System.Environment.MachineName;
                CurrentIP = ConversionHelper.GetLocalIPv4Address();
                currentStation = new ReceiptRepository().GetStation(StationTypeId);
                if (currentStation == null) throw new Exception("مشخصات آمادهسازي يافت نشد");
                // Machine names are compared ignoring case. The stored IP is lower-cased and
                // compared with the address text from GetLocalIPv4Address as it is returned. Each
                // message carries the current local value.
                if (string.IsNullOrEmpty(currentStation.StationName) || !currentStation.StationName.ToLower().Equals(CurrentDeviceName.ToLower())) throw new Exception("نام دستگاه تطابق ندارد" + "-" + CurrentDeviceName);
                if (string.IsNullOrEmpty(currentStation.IP) || !currentStation.IP.ToLower().Equals(CurrentIP)) throw new Exception("آي پي دستگاه تطابق ندارد" + "-" + CurrentIP);
                return true;
            }
            catch (Exception ex)
            {
                if (HasError) ShowError("خطا در بررسي ايستگاه جاري" + " " + ex.Message);
                else throw ex;
                return false;
            }
        }

        void LoadConfig()
        {
            // Each setting is the trimmed file text converted to a number.
            StationTypeId = ConversionHelper.ToInt32OrDefault(ReadConfigFile("C:\\ZenlaRixConfig\\StationType.txt").Trim(), 0);
            CashierPayTypeId = ConversionHelper.ToInt32OrDefault(ReadConfigFile("C:\\ZenlaRixConfig\\CashierPayTypeId.txt").Trim(), 0);
            PishFactorReceiptTypeId = ConversionHelper.ToInt32OrDefault(ReadConfigFile("C:\\ZenlaRixConfig\\PishFactorReceiptTypeId.txt").Trim(), 0);
            CashierReceiptTypeId = ConversionHelper.ToInt32OrDefault(ReadConfigFile("C:\\ZenlaRixConfig\\CashierReceiptTypeId.txt").Trim(), 0);
            CheckAmountInFactor = ReadConfigFile("C:\\ZenlaRixConfig\\CheckAmountInFactor.txt").Trim().ToUpper() == "TRUE" ? false : true;
        }

        /// <summary>
        /// The text of a config file. The setting PrisaRo.ConfigDrive (appSettings of the host's
        /// config) names the folder that stands for C:\ on this machine; without it the path is
        /// used as written.
        /// </summary>
        static string ReadConfigFile(string path)
        {
            return File.ReadAllText(LocalPath(path));
        }

        static string LocalPath(string path)
        {
            string drive = System.Configuration.ConfigurationManager.AppSettings["PrisaRo.ConfigDrive"];
            if (string.IsNullOrEmpty(drive)) return path;
            // Substring(3) drops the leading "C:\" and joins the rest under the configured folder.
            // For example, the setting D:\cfg and the path C:\A\b.txt give D:\cfg\A\b.txt on
            // Windows.
            return Path.Combine(drive, path.Substring(3).Replace('\\', Path.DirectorySeparatorChar));
        }

        /// <summary>
        /// Shows the message and ignores any failure to display it. It then ends the process with
        /// exit code 0 in every case, so no caller code after a ShowError call runs.
        /// </summary>
        void ShowError(string ErrorMessage)
        {
            try
            {
                MessageBox.Show(ErrorMessage, "بارکد ترازو");
            }
            catch{}
            finally
            {
                Environment.Exit(0);
            }
        }

        bool CheckStarted()
        {
            if (Started) return true;
            else
            {
                MessageBox.Show("سرويس اولیه فراخوانی نشده است");
                return false;
            }
        }

        bool GetSaveConfig()
        {
            try
            {
                string No1, No2, No3, No4, No5;
                No1 = ReadConfigFile("C:\\ZenlaRixBarcode\\No1.txt");
                No2 = ReadConfigFile("C:\\ZenlaRixBarcode\\No2.txt");
                No3 = "C:\\ZenlaRixBarcode\\No3.txt";
                No4 = ReadConfigFile("C:\\ZenlaRixBarcode\\No4.txt");
                No5 = ReadConfigFile("C:\\ZenlaRixBarcode\\No5.txt");

                // The two shared strings join the trimmed file texts with fixed separator
                // characters and differ only in their second part, No4 against No5. They are
                // assigned before the repository calls below.
                ConversionHelper.DefaultText = No1.Trim() + "0" + No4.Trim() + "3" + No2.Trim() + "2" + No3.Trim() + "۞";
                ConversionHelper.FallbackText = No1.Trim() + "0" + No5.Trim() + "3" + No2.Trim() + "2" + No3.Trim() + "۞";
                // Both results are kept for later. DefaultWeightUnitId goes to each GetGood call
                // and to InsertReceipt, and BranchNo becomes ReceiptTypeId in InsertFactor's row
                // text.
                DefaultWeightUnitId = new ReceiptRepository().GetMaxCode();
                BranchNo = new ReceiptRepository().FindBranchNo(CashierPayTypeId);
                return true;
            }
            catch (Exception ex)
            {
                // Any failure to read a file or to query the repository ends the process here.
                ShowError("خطا در خواندن فایل مجتمع تنظیمات" + " " + ex.Message);
                return false;
            }
        }
       
        /// <summary>
        /// ReceiptNo and PriceTotal are cleared first, while ScaleNo keeps its incoming value until
        /// success. Every failure throws, so the method either returns true or raises an exception.
        /// </summary>
        public bool AnalyseBarcode(string Barcode, ref int ReceiptNo, ref long PriceTotal, ref int ScaleNo)
        {
            ReceiptNo = 0;
            PriceTotal = 0;
            int CurrentReceiptNo = 0;
            int CurrentScaleNo = 0;
            long CurrentTotalScalePrice = 0;
            Barcode = Barcode.Trim();

            // An 18-character barcode is read as: characters 0 to 3 ignored, 4 to 11 the price, 12
            // to 15 the receipt number and 16 to 17 the scale number. For example, 9999 00012500
            // 0042 07 without spaces gives price 12500, receipt 42 and scale 7.
            if ((!string.IsNullOrEmpty(Barcode)) && Barcode.Length == 18)
            {
                CurrentTotalScalePrice = ConversionHelper.ToInt64OrDefault(Barcode.Substring(4, 8), 0);
                CurrentReceiptNo = ConversionHelper.ToInt32OrDefault(Barcode.Substring(12, 4), 0);
                CurrentScaleNo = ConversionHelper.ToInt32OrDefault(Barcode.Substring(16, 2), 0);
                if (CurrentScaleNo < 1) throw new Exception("ماهيت ترازو قابل تشخيص نمي باشد");
                if (CurrentReceiptNo < 1) throw new Exception("شماره فاکتور قابل تشخيص نمي باشد");
                // The lookup date is the Persian date text with its first two characters removed;
                // InsertFactor builds it the same way.
                string CurrentDate = ConversionHelper.ToPersianText(DateTime.Now, "yyyy/mm/dd").Substring(2);
                List<SaleRecord> factor = new ReceiptRepository().GetReceiptList(CurrentReceiptNo, CurrentScaleNo, CurrentDate);
                if (factor == null || factor.Count == 0) throw new Exception("خطا در دريافت اطلاعات فاکتور");
                // Only the first line's FinalPrice is compared with the barcode price, so a stored
                // total that differs from the printed one rejects the receipt.
                if (factor[0].FinalPrice != CurrentTotalScalePrice) throw new Exception("شماره فاکتور داراي قيمت بازنويسي شده مي باشد");
                List<Product> currentFactor = new List<Product>();
                foreach (var item in factor)
                {
                    Product commodity = new ReceiptRepository().GetGood(item.ItemCode, PishFactorReceiptTypeId, true, DefaultWeightUnitId);
                    if (commodity == null || commodity.Code < 1) throw new Exception("کالا -" + item.ItemCode + " يافت نشد");
                    // SellPrice is converted with Convert.ToInt32 before it is compared with the
                    // receipt line's unit price, so any change in price rejects the receipt.
                    if (Convert.ToInt32(commodity.SellPrice) != item.UnitPrice)
                    {
                        throw new Exception("قیمت کالا " + commodity.Name + " تغییر کرده است");
                    }
                    if (CheckAmountInFactor && commodity.Mojodi < item.Amount) throw new Exception("تعداد کالا " + commodity.Name + " در انبار موجود نمیباشد");
                    // From here Mojodi holds the quantity sold rather than the stock. The item
                    // text and totals below read it in that sense.
                    commodity.Mojodi = item.Amount;
                    currentFactor.Add(commodity);
                }
                string SQLCommand = "";
                foreach (var item in currentFactor)
                {
                    // Each product adds seven separator-terminated fields, with the constant 1 in
                    // fifth place. For example, quantity 2, code 15, price 300, discount 0 and
                    // name X give 2۞15۞300۞0۞1۞ then the type id, then X۞.
                    SQLCommand = SQLCommand + item.Mojodi + "۞" + item.Code + "۞" + item.SellPrice + "۞" + item.Discount + "۞" + 1 + "۞" + PishFactorReceiptTypeId + "۞" + item.Name + "۞";
                }
                if (CheckAmountInFactor)
                {

                    // A null result is treated as a failed check. Each item returned is listed
                    // with its name and shortage on its own line of the exception message.
                    List<InventoryItem> BadAmountList = new ReceiptRepository().GetGoodsByType(PishFactorReceiptTypeId, SQLCommand);
                    if (BadAmountList == null) throw new Exception("خطا در بررسي موجودي کالا");
                    if (BadAmountList.Count > 0)
                    {
                        string BadAmountMessage = "";
                        foreach (var item in BadAmountList)
                        {
                            BadAmountMessage = BadAmountMessage + "کد" + "-" + item.GoodName + " " + "تعداد کسری" + ":" + item.Decrease + "\n";
                        }
                        throw new Exception(BadAmountMessage);
                    }
                }
                double FactorFinalPrice = 0, FactorTotalDiscount = 0, FactorTotalTax = 0, FactorTotalDuty = 0;
                // Totals are computed from the product list with quantities set; only FinalPrice
                // is used here.
                bool Result = new ReceiptRepository().CalculateInvoiceTotals(currentFactor, out FactorFinalPrice, out FactorTotalDiscount, out FactorTotalTax, out FactorTotalDuty);
                if (!Result) throw new Exception("خطا در نهایی کردن فاکتور");

                ReceiptNo = CurrentReceiptNo;
                ScaleNo = CurrentScaleNo;
                // Only the final price (after discount, tax, duty and rounding) is returned to the
                // caller. The computed discount, tax and duty are thrown away.
                PriceTotal = Convert.ToInt64(FactorFinalPrice);
                return true;
            }
            throw new Exception("بارکد معتبر نمي باشد");
        }

        /// <summary>
        /// Reloads and rechecks the receipt instead of relying on AnalyseBarcode, so price or stock
        /// changes made in between are caught. The amount written comes from the recomputed final
        /// price.
        /// </summary>
        public bool InsertFactor(int ReceiptNo, int ScaleNo, string CardNumber, string TrackingCode, long PriceTotal)
        {
            if (ScaleNo < 1) throw new Exception("ماهيت ترازو قابل تشخيص نمي باشد");
            if (ReceiptNo < 1) throw new Exception("شماره فاکتور قابل تشخيص نمي باشد");
            string CurrentDate = ConversionHelper.ToPersianText(DateTime.Now, "yyyy/mm/dd").Substring(2);
            List<SaleRecord> factor = new ReceiptRepository().GetReceiptList(ReceiptNo, ScaleNo, CurrentDate);
            if (factor == null || factor.Count == 0) throw new Exception("خطا در دريافت اطلاعات فاکتور");
            List<Product> currentFactor = new List<Product>();
            foreach (var item in factor)
            {
                Product commodity = new ReceiptRepository().GetGood(item.ItemCode, PishFactorReceiptTypeId, true, DefaultWeightUnitId);
                if (commodity == null || commodity.Code < 1) throw new Exception("کالا -" + item.ItemCode + " يافت نشد");
                if (Convert.ToInt32(commodity.SellPrice) != item.UnitPrice)
                {
                    throw new Exception("قیمت کالا " + commodity.Name + " تغییر کرده است");
                }
                if (CheckAmountInFactor && commodity.Mojodi < item.Amount) throw new Exception("تعداد کالا " + commodity.Name + " در انبار موجود نمیباشد");
                commodity.Mojodi = item.Amount;
                currentFactor.Add(commodity);
            }

            string SQLCommand = "";
            foreach (var item in currentFactor)
            {
                SQLCommand = SQLCommand + item.Mojodi + "۞" + item.Code + "۞" + item.SellPrice + "۞" + item.Discount + "۞" + 1 + "۞" + PishFactorReceiptTypeId + "۞" + item.Name + "۞";
            }
            if (CheckAmountInFactor)
            {
                List<InventoryItem> BadAmountList = new ReceiptRepository().GetGoodsByType(PishFactorReceiptTypeId, SQLCommand);
                if (BadAmountList == null) throw new Exception("خطا در بررسي موجودي کالا");
                if (BadAmountList.Count > 0)
                {
                    string BadAmountMessage = "";
                    foreach (var item in BadAmountList)
                    {
                        BadAmountMessage = BadAmountMessage + "کد" + "-" + item.GoodName + " " + "تعداد کسری" + ":" + item.Decrease + "\n";
                    }

                    throw new Exception(BadAmountMessage);
                }
            }
            double FactorFinalPrice = 0, FactorTotalDiscount = 0, FactorTotalTax = 0, FactorTotalDuty = 0;
            bool Result = new ReceiptRepository().CalculateInvoiceTotals(currentFactor, out FactorFinalPrice, out FactorTotalDiscount, out FactorTotalTax, out FactorTotalDuty);
            if (!Result) throw new Exception("خطا در نهایی کردن فاکتور");

            // Most row fields are fixed values. Only the branch, date, amount, cashier receipt
            // type, tracking code and card number vary.
            int RowHeader = 0;
            int NoRef = 1;
            int Row = 1;
            int IsPrint = 4;
            int ReceiptTypeId = BranchNo;
            // The row date is the lookup date text with its slashes removed.
            string Date = CurrentDate.Replace("/", "");
            long Mablagh = Convert.ToInt64(FactorFinalPrice);
            string NoFak = "";
            int ScaleNoSanad = 0;
            int SanadType = 0;
            string Description = "";
            int SanadStatus = 0;
            string Abstract = "-";
            string Tozihat = "خريد يک الکترونيکس از طريق";
            int RowId = -1;
            int DefaultReceiptId = CashierReceiptTypeId;
            // The row text starts with a separator and ends each of its 18 fields with one, in
            // this order. The empty NoFak and Description fields show as adjacent separators.
            string RowAbstract = "۞" + RowHeader + "۞" + NoRef + "۞" + Row + "۞" + IsPrint + "۞" + ReceiptTypeId + "۞" + Date + "۞" + Mablagh + "۞" + NoFak + "۞" + ScaleNoSanad + "۞" + SanadType + "۞" + Description + "۞" + SanadStatus + "۞" + Abstract + "۞" + Tozihat + "۞" + RowId + "۞" + DefaultReceiptId + "۞" + TrackingCode + "۞" + CardNumber + "۞";
            // The discount total is rounded to int by Convert.ToInt32. A returned id below 1 is
            // taken as a failed insert.
            long Result2 = new ReceiptRepository().InsertReceipt(2, -1, Convert.ToInt32(FactorTotalDiscount), 0, 0, 0, true, StationTypeId, 0, CashierPayTypeId, CurrentDate, SQLCommand, RowAbstract, true, DefaultWeightUnitId, "", "", PishFactorReceiptTypeId, 0);
            if (Result2 < 1) throw new Exception("بروزرساني فاکتور با خطا مواجه شده است");
            // Runs against the same receipt, scale and date only after the insert has succeeded.
            Result = new ReceiptRepository().ExecuteReceiptCommand(ReceiptNo, ScaleNo, CurrentDate);
            return true;

        }
    }
}
