/*
 * Wraps an order web service for a COM-visible point-of-sale client. Construction checks an
 * activation token, connects, reads settings and checks the server's station record against this
 * machine. Every service call passes the header HS, built in CheckStation, and the string from
 * GetSettingForService, so CheckStation must run before SetDefaultValues and any public method.
 * The lookup methods pass the token gate, fetch rows, map each into a Model type, and return null
 * on a null reply or, after a timed message, on any exception. AddNewFactor encodes the goods, may
 * check stock, prices the order through GetPrice, then submits the invoice and service and may
 * print.
 */
using IxmeVan.OrderReference;
using IxmeVan.Model;
using Holders;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Timers;
using System.Windows.Forms;
using App;
using System.Runtime.InteropServices;
using System.Web.Services.Protocols;

namespace IxmeVan
{
    /// <summary>
    /// AutoDual generates a dual COM interface for the public members, and MarshalByRefObject lets
    /// callers in another application domain use one instance by reference.
    /// </summary>
    [ClassInterface(ClassInterfaceType.AutoDual)]
    public class ClsOrder : MarshalByRefObject
    {
        /// <summary>
        /// Fires every ten minutes once enabled; it stays disabled from SetTimer until
        /// ReConnectService turns it on.
        /// </summary>
        private System.Timers.Timer timer;
        /// <summary>
        /// Created only in ReConnectService; timer_Tick reads it.
        /// </summary>
        private OrderClient RServisI;
        /// <summary>
        /// Shared request header passed to every Tools.CommonClient call; it is null until
        /// CheckStation succeeds.
        /// </summary>
        private OrderReference.HeaderService HS;
        /// <summary>
        /// When true, ReConnectService logs out on the server before probing the service.
        /// </summary>
        private bool AutologoutEnable = false;
        /// <summary>
        /// Set from the server in SetDefaultValues, not from config; used as the station code on
        /// invoices and prints and in the stock lookup.
        /// </summary>
        private int mObjCode;
        /// <summary>
        /// Config-read code passed to the goods and group lookups, and also written as PersonCode
        /// on invoices and as IGroup on prints.
        /// </summary>
        private int mIgroupCode;
        /// <summary>
        /// Config value sent as the invoice ServePlace field and to UpdatePrintInf; it is separate
        /// from the GuestNo parameter of AddNewFactor.
        /// </summary>
        private int mGuestNo;
        /// <summary>
        /// Config value written into each goods-string entry and passed to the stock lookup.
        /// </summary>
        private int mDutCode;
        /// <summary>
        /// Config value that selects the tax and duty record in GetPrice and becomes the print
        /// Structure.
        /// </summary>
        private int mService;
        /// <summary>
        /// Gate read by ToCheckTokenKey; it is true only after CheckTokenKey passes, so a failed
        /// activation makes every public method return null or zero.
        /// </summary>
        private bool CanChangeDefaultValues = false;
        /// <summary>
        /// Config value written into the visitor info of non-cash invoices.
        /// </summary>
        private int mPuanPrice;
        /// <summary>
        /// Set only when CheckStationInfo finds a matching record; AddNewFactor refuses to submit
        /// while it is null and reads IsLightWay from it.
        /// </summary>
        private OrderReference.Station mStationInfo;
        /// <summary>
        /// When true, AddNewFactor prints the bill after the service is recorded.
        /// </summary>
        private bool IsDoPrint = false;
        /// <summary>
        /// Stays true until config is read; when true, AddNewFactor checks stock before submitting.
        /// </summary>
        private bool IsSaleWithGood = true;

        /// <summary>
        /// Each step returns early on failure and leaves later state unset: the token check, the
        /// server connection, then the station code. SetDefaultValues needs HS, so it must follow
        /// CheckStation.
        /// </summary>
        public ClsOrder()
        {
            if (!CheckTokenKey())
                return;
            // The timer is created here but not started.
            SetTimer();
            // A failed connection shows a timed message and stops construction before HS is built.
            if (!Tools.Common.ConnectToServer(StringTable.ReadPackedString(1)))
            {
                ShowMassage(StringTable.ReadPackedString(1580));
                return;
            }
            if (!CheckStation())
                return;
            SetDefaultValues();
            // A mismatch shows a message and leaves mStationInfo null, which later blocks
            // AddNewFactor.
            CheckStationInfo();
        }
        /// <summary>
        /// Checks the stored token; if that fails, it shows the activation form modally and accepts
        /// only an OK result. The outcome is kept in CanChangeDefaultValues for the public methods.
        /// </summary>
        private bool CheckTokenKey()
        {
            FrmActivate frm = Tools.Settings.CheckToken();
            bool result = false;
            if ((result = Tools.TokenTools.CheckToken(frm)) == false)
            {
                DialogResult res = frm.ShowDialog();
                if (res != DialogResult.OK)
                {
                    CanChangeDefaultValues = false;
                    return false;
                }
            }
            CanChangeDefaultValues = true;
            return true;
        }

        /// <summary>
        /// Gate at the start of every public method. When the token was not accepted, it shows a
        /// message box and returns false, so the caller returns null, zero or zeroed price totals.
        /// </summary>
        private bool ToCheckTokenKey()
        {
            if (CanChangeDefaultValues)
                return true;
            DialogResult res = MessageBox.Show(StringTable.ReadPackedString(64));
            return false;
        }
        /// <summary>
        /// Builds the settings argument afresh on each call by joining three table strings; every
        /// service call passes it.
        /// </summary>
        private string GetSettingForService()
        {
            string setting = "";
            setting = string.Concat(setting, StringTable.ReadPackedString(121));
            setting = string.Concat(setting, StringTable.ReadPackedString(130));
            setting = string.Concat(setting, StringTable.ReadPackedString(137));
            return setting;
        }
        /// <summary>
        /// Reads the station code from config and stores it, trimmed and wrapped by two table
        /// strings, in the shared header's DateTimeValue. An empty or missing code shows a message
        /// and leaves HS null.
        /// </summary>
        private bool CheckStation()
        {
            string stationCode = ConversionHelper.ReadConfigValue(StringTable.ReadPackedString(146));

            if (string.IsNullOrEmpty(stationCode))
            {
                ShowMassage(StringTable.ReadPackedString(163));
                return false;
            }

            // Must come before the assignment below and every later service call.
            HS = Tools.Common.GetHeaderService();
            HS.DateTimeValue = string.Concat(StringTable.ReadPackedString(212), stationCode.Trim(), StringTable.ReadPackedString(227));
            return true;
        }
        /// <summary>
        /// Fills the order defaults. Each flag is true only when the trimmed config value equals a
        /// table string, and numbers go through ParseInt32 with 0 as its second argument. Only the
        /// object code comes from the server, and that call needs HS.
        /// </summary>
        private void SetDefaultValues()
        {
            AutologoutEnable = ConversionHelper.ReadConfigValue(StringTable.ReadPackedString(332)).Trim().Equals(StringTable.ReadPackedString(347));
            mIgroupCode = ConversionHelper.ParseInt32(ConversionHelper.ReadConfigValue(StringTable.ReadPackedString(356)).Trim(), 0);
            mObjCode = Tools.CommonClient.ObjCode(HS, GetSettingForService());
            mGuestNo = ConversionHelper.ParseInt32(ConversionHelper.ReadConfigValue(StringTable.ReadPackedString(375)).Trim(), 0);
            mDutCode = ConversionHelper.ParseInt32(ConversionHelper.ReadConfigValue(StringTable.ReadPackedString(388)).Trim(), 0);
            mService = ConversionHelper.ParseInt32(ConversionHelper.ReadConfigValue(StringTable.ReadPackedString(411)).Trim(), 0);
            IsSaleWithGood = ConversionHelper.ReadConfigValue(StringTable.ReadPackedString(434)).Trim().Equals(StringTable.ReadPackedString(463));
            mPuanPrice = ConversionHelper.ParseInt32(ConversionHelper.ReadConfigValue(StringTable.ReadPackedString(474)).Trim(), 0);
            IsDoPrint = ConversionHelper.ReadConfigValue(StringTable.ReadPackedString(485)).Trim().Equals(StringTable.ReadPackedString(347));
        }
        /// <summary>
        /// Shows the message for 7000 ms and swallows any display error. In every case it resets
        /// Tools.Common.RservicProperty to 0.
        /// </summary>
        private void ShowMassage(string massage)
        {
            try
            {
                Tools.Common.ShowTimedMessage(massage, StringTable.ReadPackedString(508), 7000u);
            }
            catch { }
            finally
            {
                Tools.Common.RservicProperty = 0;
            }
        }
        /// <summary>
        /// Fetches the station record for mIgroupCode and requires its computer name and IP address
        /// to match this machine. Any failure, including a null record, is reported through
        /// ShowMassage and leaves mStationInfo unchanged.
        /// </summary>
        private bool CheckStationInfo()
        {
            string computerName, ipAddress;
            OrderReference.Station station;
            try
            {
                computerName = Environment.MachineName;
                ipAddress = ConversionHelper.GetLocalIPv4Address();
                station = Tools.CommonClient.GetStationInfo(HS, mIgroupCode, GetSettingForService());
                if (station == null)
                    throw new Exception(StringTable.ReadPackedString(515));
                // The machine-name match ignores case on both sides.
                if (string.IsNullOrEmpty(station.ComputerName) || !station.ComputerName.ToLower().Equals(computerName.ToLower()))
                    throw new Exception(StringTable.ReadPackedString(548) + computerName);
                if (string.IsNullOrEmpty(station.IPAddress) || !station.IPAddress.ToLower().Equals(ipAddress))
                    throw new Exception(StringTable.ReadPackedString(617) + ipAddress);
                // Stored only after both checks pass.
                mStationInfo = station;
            }
            catch (Exception ex)
            {
                ShowMassage(StringTable.ReadPackedString(694) + ex.Message);
                return false;
            }
            return true;
        }
        /// <summary>
        /// تنظیمات تایمر
        /// </summary>
        private void SetTimer()
        {
            timer = new System.Timers.Timer();
            // 600000 ms is ten minutes.
            timer.Interval = 600000;
            timer.Elapsed += new System.Timers.ElapsedEventHandler(timer_Tick);
            // Left disabled here; ReConnectService enables it.
            timer.Enabled = false;
        }
        /// <summary>
        /// تابع فراخوان تایم
        /// </summary>
        private void timer_Tick(object sender, ElapsedEventArgs e)
        {
            // Probes the service on each tick; a false reply is turned into an exception, so both
            // failure paths show the same message.
            try
            {
                if (!RServisI.GetRservicProperty())
                    throw new Exception();
            }
            catch (Exception ex)
            {
                ShowMassage(StringTable.ReadPackedString(755) + ex.Message);
            }
        }
        /// <summary>
        /// Replaces the client, logs out first when AutologoutEnable is set, starts the periodic
        /// check, then probes once. Failures are shown, not thrown.
        /// </summary>
        private void ReConnectService()
        {
            try
            {
                RServisI = new OrderClient();
                if (AutologoutEnable)
                {
                    Tools.CommonClient.RLogout(HS, GetSettingForService());
                }
                // Enabled before the probe, so the periodic check runs even if this first probe
                // fails.
                timer.Enabled = true;
                if (!RServisI.GetRservicProperty())
                    throw new Exception("");
            }
            catch (Exception ex)
            {
                ShowMassage(StringTable.ReadPackedString(755) + ex.Message);
            }
        }

        /// <summary>
        /// Maps each server row to a ServePlace from its object code and name. A null reply returns
        /// null without a message; an exception shows a five-second message and returns null.
        /// </summary>
        public Model.ServePlace[] GetAllServePlace()
        {
            if (!ToCheckTokenKey()) return null;
            List<Model.ServePlace> serveplaces = null;
            try
            {
                var res = Tools.CommonClient.GetServeMan(HS, 0, GetSettingForService());
                if (res == null) return null;
                serveplaces = new List<Model.ServePlace>();
                foreach (var srv in res)
                {
                    var sp = new Model.ServePlace();
                    sp.PlaceCode = srv.ObjCode;
                    sp.PlaceName = srv.ObjName;
                    serveplaces.Add(sp);
                }
            }
            catch (Exception ex)
            {
                Tools.Common.ShowTimedMessage(StringTable.ReadPackedString(782) + ex.Message, 5000u);
                serveplaces = null;
            }
            // Reached after the loop or the catch; the list is copied into an array of the same
            // length for the caller.
            if (serveplaces is null) return null;
            Model.ServePlace[] result = new Model.ServePlace[serveplaces.Count];
            serveplaces.CopyTo(result, 0);
            return result;
        }

        /// <summary>
        /// Lists groups for mIgroupCode with the same null handling as GetAllServePlace, and copies
        /// each row's IsParent flag.
        /// </summary>
        public Model.GoodGroup[] GetAllGoodGroups()
        {
            if (!ToCheckTokenKey()) return null;
            List<Model.GoodGroup> goodgroup = null;
            try
            {
                var res = Tools.CommonClient.GetPocketPCGroup(HS, mIgroupCode, 0, GetSettingForService());
                if (res == null) return null;
                goodgroup = new List<Model.GoodGroup>();
                foreach (var srv in res)
                {
                    var gg = new Model.GoodGroup();
                    gg.GroupCode = srv.ObjCode;
                    gg.GroupNameFa = srv.ObjName;
                    gg.IsParent = srv.IsParent;
                    goodgroup.Add(gg);
                }
            }
            catch (Exception ex)
            {
                Tools.Common.ShowTimedMessage(StringTable.ReadPackedString(849) + ex.Message, 5000u);
                goodgroup = null;
            }
            if (goodgroup is null) return null;
            Model.GoodGroup[] result = new Model.GoodGroup[goodgroup.Count];
            goodgroup.CopyTo(result, 0);
            return result;
        }

        /// <summary>
        /// Lists every good for mIgroupCode; IsSendToKitchen is copied from the row's LDel field.
        /// </summary>
        public Model.Good[] GetAllGoods()
        {
            if (!ToCheckTokenKey()) return null;
            List<Model.Good> goods = null;
            try
            {
                var res = Tools.CommonClient.GetGoodInf(HS, false, mIgroupCode, 0, GetSettingForService());
                if (res == null) return null;
                goods = new List<Model.Good>();
                foreach (var srv in res)
                {
                    var good = new Model.Good();

                    good.GoodNameFa = srv.Name;
                    good.GoodCode = srv.Code;
                    good.SellPrice = srv.Price;
                    good.GoodGroup = srv.IGroup;
                    good.BarCode = srv.BarCode;
                    good.IsSendToKitchen = srv.LDel;
                    good.Unit = srv.Unit;

                    goods.Add(good);
                }

            }
            catch (Exception ex)
            {
                Tools.Common.ShowTimedMessage(StringTable.ReadPackedString(906) + ex.Message, 5000u);
                goods = null;
            }
            if (goods is null) return null;
            Model.Good[] result = new Model.Good[goods.Count];
            goods.CopyTo(result, 0);
            return result;
        }

        /// <summary>
        /// Fetches the same full list as GetAllGoods and keeps only rows whose IGroup equals
        /// GroupCode, so the filtering happens here rather than on the server. No match gives an
        /// empty array, not null.
        /// </summary>
        public Model.Good[] GetGoodsInGroup(int GroupCode)
        {
            if (!ToCheckTokenKey()) return null;
            List<Model.Good> goods = null;
            try
            {
                var res = Tools.CommonClient.GetGoodInf(HS, false, mIgroupCode, 0, GetSettingForService());
                if (res == null) return null;
                goods = new List<Model.Good>();
                foreach (var srv in res)
                {
                    if (srv.IGroup == GroupCode)
                    {
                        var good = new Model.Good();

                        good.GoodNameFa = srv.Name;
                        good.GoodCode = srv.Code;
                        good.SellPrice = srv.Price;
                        good.GoodGroup = srv.IGroup;
                        good.BarCode = srv.BarCode;
                        good.IsSendToKitchen = srv.LDel;
                        good.Unit = srv.Unit;

                        goods.Add(good);
                    }
                }

            }
            catch (Exception ex)
            {
                Tools.Common.ShowTimedMessage(StringTable.ReadPackedString(906) + ex.Message, 5000u);
                goods = null;
            }
            if (goods is null) return null;
            Model.Good[] result = new Model.Good[goods.Count];
            goods.CopyTo(result, 0);
            return result;
        }

        /// <summary>
        /// Stock lookup for the configured dut, object and group codes; each good gets only its
        /// code and name.
        /// </summary>
        public Model.Good[] GetGoodMojoodi()
        {
            if (!ToCheckTokenKey()) return null;
            List<Model.Good> goods = null;
            try
            {
                var res = Tools.CommonClient.GetGoodInfMojoodi(HS, mDutCode, mObjCode, mIgroupCode, GetSettingForService());
                if (res == null) return null;
                goods = new List<Model.Good>();
                foreach (var srv in res)
                {
                    var good = new Model.Good();
                    good.GoodCode = srv.Code;
                    good.GoodNameFa = srv.Name;
                    goods.Add(good);
                }
            }
            catch (Exception ex)
            {
                Tools.Common.ShowTimedMessage(StringTable.ReadPackedString(961) + ex.Message, 5000u);
                goods = null;
            }
            if (goods is null) return null;
            Model.Good[] result = new Model.Good[goods.Count];
            goods.CopyTo(result, 0);
            return result;
        }

        /// <summary>
        /// Chains to the full overload with GuestNo 0 and TableNo 0.
        /// </summary>
        public double AddNewFactor(ref Model.Good[] goods, int ServePlace, double ReceivedAmount, PaymentType payment, string Mobile)
        {
            return AddNewFactor(ref goods, ServePlace, ReceivedAmount, payment, Mobile, 0);
        }

        /// <summary>
        /// Chains with TableNo 0, which leaves the invoice table unset.
        /// </summary>
        public double AddNewFactor(ref Model.Good[] goods, int ServePlace, double ReceivedAmount, PaymentType payment, string Mobile, int GuestNo)
        {
            return AddNewFactor(ref goods, ServePlace, ReceivedAmount, payment, Mobile, GuestNo, 0);
        }

        /// <summary>
        /// Encodes the goods, checks stock when IsSaleWithGood is set, prices the order, then
        /// records the invoice and its service. It returns the service result code on light-way
        /// stations, otherwise the leading digits of the service code. A failed token gate returns
        /// 0.0 without throwing; other failures throw.
        /// </summary>
        public double AddNewFactor(ref Model.Good[] goods, int ServePlace, double ReceivedAmount, PaymentType payment, string Mobile, int GuestNo, int TableNo)
        {
            // اگر هدر ست نشده باشد از تابع خارج می شود            
            if (!ToCheckTokenKey()) return 0.0;
            // A null or empty array throws before any server call.
            if (goods is null || goods.Length == 0)
                throw new Exception(StringTable.ReadPackedString(1020));

            // ایجاد نام کالاها
            string goodCodeSrt = "";
            // Each good with a positive amount becomes one entry: amount, code, price, discount, a
            // literal 1, the dut code, the serve place, then each difference code. Every field is
            // followed by a separator from the string table, and a terminator closes the entry.
            foreach (var good in goods)
            {
                // Zero or negative amounts are skipped, so an array with no positive amount leaves
                // the string empty and fails below.
                if (good.GoodAmount <= 0)
                    continue;

                goodCodeSrt += good.GoodAmount.ToString() + StringTable.ReadPackedString(1083) + good.GoodCode + StringTable.ReadPackedString(1083) + good.SellPrice.ToString() + StringTable.ReadPackedString(1083) + good.GoodDiscount.ToString() + StringTable.ReadPackedString(1083) + 1 + StringTable.ReadPackedString(1086) + mDutCode + StringTable.ReadPackedString(1093) + ServePlace + StringTable.ReadPackedString(1083);

                if (good.GoodDifferences != null && good.GoodDifferences.Count() > 0)
                {
                    foreach (var diff in good.GoodDifferences)
                        goodCodeSrt += diff.DifferenceCode.ToString() + StringTable.ReadPackedString(1083);
                }

                goodCodeSrt += StringTable.ReadPackedString(1098);
            }
            if (string.IsNullOrEmpty(goodCodeSrt))
                throw new Exception(StringTable.ReadPackedString(1101));
            InvoiceInfoV2 info;

            // Runs before anything is written, so short stock aborts the order without an invoice.
            // A null reply and a service exception both become one wrapped exception, and any
            // returned short good means insufficient stock.
            if (IsSaleWithGood)
            {
                OrderReference.Good[] shortGoods = null;
                try
                {
                    shortGoods = Tools.CommonClient.CheckGoodsMojoodi(HS, goodCodeSrt, GetSettingForService());
                    if (shortGoods is null)
                        throw new Exception("");
                }
                catch (Exception exMojoodi)
                {
                    throw new Exception(StringTable.ReadPackedString(1164) + exMojoodi.Message);
                }
                if (shortGoods.Length > 0)
                    throw new Exception(StringTable.ReadPackedString(1219));
            }

            double sumPrice, serviceTotal, discountTotal, taxTotal, dutyTotal;
            // With FromSer true, rounding is not added to discountTotal, and serviceTotal comes
            // back as the duty percent rather than an amount.
            GetPrice(true, goods, out sumPrice, out serviceTotal, out discountTotal, out taxTotal, out dutyTotal);

            // اضافه کردن به جدول سفارش
            info = new InvoiceInfoV2();

            // Serve place 1 maps to container 10 and any other value to 2; PrintBill uses the same
            // mapping, and the two must agree.
            info.Container = ServePlace == 1 ? 10 : 2;
            info.Department = 0;
            info.Distribution = -1;

            info.FactorDisc = discountTotal;
            info.FactorExtraDisc = 0;
            info.FactorType = 0;
            // This flag and FromPocketPC below are both true for any payment other than
            // PaymentType.Naghd.
            info.IsCashFactor = payment != PaymentType.Naghd;
            info.ObjectCode = 2;
            info.PersonCode = mIgroupCode;

            // With FromSer true, this holds the record's DutyPercent, for example 9, not the
            // computed service amount.
            info.PrevBalance = serviceTotal;

            info.PrevPayment = 0;
            info.ServePlace = mGuestNo;

            // The uppercase hyphenated Guid text has a hyphen at index 8, so these eight
            // characters from index 2 are six hex digits, that hyphen and one more hex digit.
            info.SrvInf = Convert.ToString(Guid.NewGuid()).ToUpper().Substring(2, 8);
            info.GoodsStr = goodCodeSrt;

            info.FromPocketPC = payment != PaymentType.Naghd;
            info.StationCode = mObjCode;
            info.SrvType = "";
            info.GuestNo = GuestNo;
            info.VisitorExtraDisc = 0;

            string visitorInfo;
            // For non-cash payments, the visitor info carries the payment name, four copies of one
            // table string, the configured point price and the received amount, with empty strings
            // in the other slots.
            if (payment != PaymentType.Naghd)
                visitorInfo = ConversionHelper.JoinWithSeparators("", Tools.Common.GetPaymentName((int)payment), StringTable.ReadPackedString(1248), StringTable.ReadPackedString(1248), StringTable.ReadPackedString(1248), StringTable.ReadPackedString(1248), "", mPuanPrice.ToString(), ReceivedAmount.ToString(), "", "");
            else
                visitorInfo = "";
            info.VisitorInfInfo = visitorInfo;

            info.obj_code2 = Mobile;
            // A zero or negative table number leaves str_table unset.
            if (TableNo > 0)
                info.str_table = TableNo;

            // ثبت سفارش و ثبت سرویس
            try
            {
                // Checked inside the try so this error is wrapped with the same prefix as invoice
                // failures.
                if (mStationInfo is null)
                    throw new Exception(StringTable.ReadPackedString(515));
                // A non-positive id is treated as failure.
                int invoiceResId = Tools.CommonClient.GetInvoice(HS, info, GetSettingForService());
                if (invoiceResId <= 0)
                    throw new Exception(StringTable.ReadPackedString(1251));

                // ثبت سرویس
                long lftServiceCode = 0;
                int serviceResCode = 0;
                // Both outputs start at 0 and are read after the call.
                Tools.CommonClient.GetService(HS, invoiceResId, mStationInfo.IsLightWay, GetSettingForService(), out lftServiceCode, out serviceResCode);

                // A print failure is shown in a message box and does not stop the order from
                // returning its code.
                if (IsDoPrint)
                {
                    try
                    {
                        PrintBill(lftServiceCode, ServePlace);
                    }
                    catch (Exception exPrint)
                    {
                        MessageBox.Show(exPrint.Message);
                    }
                }

                if (mStationInfo.IsLightWay)
                    return serviceResCode;

                // Takes up to three leading digits of the service code: 4567890 gives "456" and so
                // 456, while 0 gives "0" and so 0.
                int r = Convert.ToInt32(Microsoft.VisualBasic.Strings.Left(lftServiceCode.ToString(), 3));
                // A zero result is replaced by 1000, so this branch never returns 0.
                if (r == 0)
                    r = 1000;
                return r;
            }
            catch (Exception ex)
            {
                // Every failure in this block is rethrown with one table prefix, and only the
                // inner message is kept.
                throw new Exception(StringTable.ReadPackedString(1294) + ex.Message);
            }
        }

        /// <summary>
        /// Sends a light-way print request for the given service code, then updates the print info.
        /// Each failure throws with its own prefix, and true is returned only when both calls
        /// succeed.
        /// </summary>
        private bool PrintBill(long invoiceNo, int ServePlace)
        {

            PrintInfo prPrint = new PrintInfo();
            prPrint.ObjCode = mObjCode;
            prPrint.IGroup = mIgroupCode;
            // Uses the same serve-place-to-container mapping as the invoice.
            if (ServePlace == 1)
            {
                prPrint.Container = 10;
            }
            else
            {
                prPrint.Container = 2;
            }
            prPrint.InvoiceNoShow = invoiceNo;
            prPrint.Printer = 0;
            prPrint.Structure = mService;

            try
            {
                Tools.CommonClient.PrintLightWay(HS, prPrint, GetSettingForService());

            }
            catch (Exception ex)
            {
                throw new Exception(StringTable.ReadPackedString(1331) + ex.Message);
            }


            // Runs only after the print call has succeeded.
            try
            {
                Tools.CommonClient.UpdatePrintInf(HS, 16, mGuestNo, prPrint, GetSettingForService());
            }
            catch (Exception ex)
            {
                throw new Exception(StringTable.ReadPackedString(1366) + ex.Message);
            }
            return true;
        }

        /// <summary>
        /// Preview pricing for callers. It runs GetPrice with FromSer false, so the server's
        /// rounding is counted into DiscountTotal and ServiceTotal is the computed amount.
        /// </summary>
        public void GetPriceInfo(ref Model.Good[] goods, out double SumPrice, out double ServiceTotal, out double DiscountTotal, out double TaxTotal, out double DutyTotal)
        {
            this.GetPrice(false, goods, out SumPrice, out ServiceTotal, out DiscountTotal, out TaxTotal, out DutyTotal);
        }

        /// <summary>
        /// Returns zeros if the token gate fails. It throws on an empty list or when the tax and
        /// duty record cannot be fetched. The loop sums a duty base from service-free goods, a tax
        /// base from goods with GoodTaxSale, the percent discount, service at DutyPercent and the
        /// raw total.
        /// </summary>
        private void GetPrice(bool FromSer, Model.Good[] goods, out double sumPrice, out double serviceTotal, out double discountTotal, out double taxTotal, out double dutyTotal)
        {
            sumPrice = 0.0;
            serviceTotal = 0.0;
            discountTotal = 0.0;
            taxTotal = 0.0;
            dutyTotal = 0.0;

            // اگر هدر ست نشده باشد از تابع خارج می شود
            if (!ToCheckTokenKey()) return;
            if (goods is null || goods.Length == 0)
                throw new Exception(StringTable.ReadPackedString(1020));

            // دریافت اطلاعات عوارض و مالیات از سرور
            TaxDutyServiceDefault TaxDuty = null;
            try
            {
                TaxDuty = Tools.CommonClient.GetTaxDutyServiceInf(HS, mService, GetSettingForService());
                if (TaxDuty is null)
                    throw new Exception("");
            }
            catch (Exception ex)
            {
                throw new Exception(StringTable.ReadPackedString(1413) + ex.Message);
            }

            double sumDuty = 0.0;
            double sumTax = 0.0;
            double sumService = 0.0;
            double sumTotal = 0.0;
            double sumDisc = 0.0;
            foreach (var good in goods)
            {
                if (good.GoodAmount <= 0) continue;
                // Multiplying by 1 or 0 counts a line only when its flag is set.
                sumDuty += good.SellPrice * good.GoodAmount * (good.IsServiceFree ? 1 : 0);
                sumTax += good.SellPrice * good.GoodAmount * (good.GoodTaxSale ? 1 : 0);
                // GoodDiscount is a percent of the line amount: price 50000, count 2 and discount 10
                // give a discount of 10000.
                sumDisc += good.SellPrice * good.GoodAmount * (good.GoodDiscount * 0.01);
                // Service uses the server's DutyPercent for every line: price 50000, amount 2 and
                // DutyPercent 9 add 9000.
                sumService += good.SellPrice * good.GoodAmount * TaxDuty.DutyPercent * 0.01;
                sumTotal += good.SellPrice * good.GoodAmount;
            }

            // The server turns the bases into the final tax, which is returned, and the final
            // duty, which is written back into sumDuty through the out argument.
            sumTax = Tools.CommonClient.GetTaxValue(HS,
                                                    sumDuty,
                                                    sumTax,
                                                    sumDisc,
                                                    sumService,
                                                    0.0,
                                                    0.0,
                                                    GetSettingForService(),
                                                    out sumDuty);
            // Continuing the example with no tax or duty: 100000 + 9000 - 10000 gives 99000.
            sumTotal += sumService - sumDisc + sumDuty + sumTax;
            {
                // Convert.ToInt64 rounds the total to a whole number, with halves going to even,
                // before the server returns the amount to trim. That amount is always subtracted
                // from the total but is added to the discount only for previews.
                int serRound = Tools.CommonClient.SrvRound(HS, Convert.ToInt64(sumTotal), GetSettingForService());
                sumDisc += FromSer ? 0 : serRound;
                sumTotal -= serRound;

                sumPrice = sumTotal;
                discountTotal = sumDisc;
                taxTotal = sumTax;
                dutyTotal = sumDuty;
                // Invoice building reads the percent, while previews get the amount.
                serviceTotal = FromSer ? TaxDuty.DutyPercent : sumService;
            }

        }

        /// <summary>
        /// Pairs each good code with image bytes read from the local file path the server returns,
        /// so the path must be reachable from this machine.
        /// </summary>
        public Model.Good[] GetGoodsImage()
        {
            if (!ToCheckTokenKey()) return null;
            List<Model.Good> goods = null;
            try
            {
                var res = Tools.CommonClient.GetGoodsImage(HS, mIgroupCode, GetSettingForService());
                if (res == null) return null;
                goods = new List<Model.Good>();
                foreach (var srv in res)
                {
                    var good = new Model.Good();
                    good.GoodCode = srv.Code;
                    try
                    {
                        // A missing or unreadable image file leaves GoodImage null and does not stop
                        // the good from being added.
                        good.GoodImage = System.IO.File.ReadAllBytes(srv.ImagePath);
                    }
                    catch { }
                    goods.Add(good);
                }

            }
            catch (Exception ex)
            {
                Tools.Common.ShowTimedMessage(StringTable.ReadPackedString(1464) + ex.Message, 5000u);
                goods = null;
            }
            if (goods is null) return null;
            Model.Good[] result = new Model.Good[goods.Count];
            goods.CopyTo(result, 0);
            return result;
        }

        /// <summary>
        /// Lists all differences with their code, name and cost, using the GetDifferenceInf
        /// overload that takes 0.
        /// </summary>
        public Model.Difference[] GetAllDifference()
        {
            if (!ToCheckTokenKey()) return null;
            List<Model.Difference> differences = null;
            try
            {
                var res = Tools.CommonClient.GetDifferenceInf(HS, 0, GetSettingForService());
                if (res == null) return null;
                differences = new List<Model.Difference>();
                foreach (var srv in res)
                {
                    var difference = new Model.Difference();

                    difference.DifferenceCode = srv.Code;
                    difference.DifferenceName = srv.Name;
                    difference.DifferenceCost = srv.Price;

                    differences.Add(difference);
                }
            }
            catch (Exception ex)
            {
                Tools.Common.ShowTimedMessage(StringTable.ReadPackedString(1523) + ex.Message, 5000u);
                differences = null;
            }
            if (differences is null) return null;
            Model.Difference[] result = new Model.Difference[differences.Count];
            differences.CopyTo(result, 0);
            return result;
        }

        /// <summary>
        /// Works like GetAllDifference but asks the server only for the differences of GoodCode.
        /// </summary>
        public Model.Difference[] GetGoodDifference(int GoodCode)
        {
            if (!ToCheckTokenKey()) return null;
            List<Model.Difference> differences = null;
            try
            {
                var res = Tools.CommonClient.GetDifferenceInf(HS, GoodCode, 0, GetSettingForService());
                if (res == null) return null;
                differences = new List<Model.Difference>();
                foreach (var srv in res)
                {
                    var difference = new Model.Difference();

                    difference.DifferenceCode = srv.Code;
                    difference.DifferenceName = srv.Name;
                    difference.DifferenceCost = srv.Price;

                    differences.Add(difference);
                }
            }
            catch (Exception ex)
            {
                Tools.Common.ShowTimedMessage(StringTable.ReadPackedString(1523) + ex.Message, 5000u);
                differences = null;
            }
            if (differences is null) return null;
            Model.Difference[] result = new Model.Difference[differences.Count];
            differences.CopyTo(result, 0);
            return result;
        }
    }
}
