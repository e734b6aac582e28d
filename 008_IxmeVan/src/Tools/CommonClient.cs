using System.Linq;
using IxmeVan.OrderReference;

namespace Tools
{
    /// <summary>
    /// The calls ClsOrder makes to the order web service: each one is one HeaderService operation,
    /// its answer handed back in the shape ClsOrder reads. A null answer stays null.
    /// </summary>
    public static class CommonClient
    {
        /// <summary>The code of the station that the proxy's DateTimeValue names.</summary>
        public static int ObjCode(HeaderService hs, string credentials)
        {
            Station station = hs.GetStation(credentials);
            return station == null ? 0 : station.ObjCode;
        }

        public static Station GetStationInfo(HeaderService hs, int stationNo, string credentials)
        {
            return hs.GetStation_Shop(stationNo, credentials);
        }

        public static ObjInf[] GetServeMan(HeaderService hs, int lang, string credentials)
        {
            ServePlace[] places = hs.GetAllServePlace(lang, credentials);
            return places?.Select(p => new ObjInf { ObjCode = p.intServePlace, ObjName = p.Description }).ToArray();
        }

        /// <summary>The good groups of a station, named in Persian for lang 0, else in English.</summary>
        public static ObjInf[] GetPocketPCGroup(HeaderService hs, int stationID, int lang, string credentials)
        {
            PocketPCGroups[] groups = hs.GetAllPocketPCGroup(stationID, lang, credentials);
            return groups?.Select(g => new ObjInf { ObjCode = g.GroupNo, ObjName = lang == 0 ? g.GroupName_Fa : g.GroupName_En }).ToArray();
        }

        /// <summary>The goods of a station; with mojodiOnly, only those the stock allows to sell.</summary>
        public static GoodInf[] GetGoodInf(HeaderService hs, bool mojodiOnly, int stationID, int lang, string credentials)
        {
            return ToGoodInf(hs.GetGoodsList(mojodiOnly, stationID, lang, credentials), lang);
        }

        /// <summary>The stock-kept goods of a station in the inventory dutCode.</summary>
        public static GoodInf[] GetGoodInfMojoodi(HeaderService hs, int dutCode, int objCode, int stationID, string credentials)
        {
            return ToGoodInf(hs.GetInventoryGood(dutCode, objCode, stationID, credentials), 0);
        }

        /// <summary>The goods of the order string that can't be sold (unknown or short of stock).</summary>
        public static Good[] CheckGoodsMojoodi(HeaderService hs, string goods, string credentials)
        {
            return hs.Get_FinishedGoods_AddMode(goods, credentials);
        }

        /// <summary>Saves the invoice; the service's id of it, 0 or less when refused.</summary>
        public static int GetInvoice(HeaderService hs, InvoiceInfoV2 invoice, string credentials)
        {
            return hs.AddNewInvoiceV2(invoice, credentials);
        }

        /// <summary>
        /// Gives the saved invoice its factor number (serviceCode) and its service number
        /// (serviceResCode); isLightWay goes as the temporary-number flag.
        /// </summary>
        public static long GetService(HeaderService hs, int invoiceId, bool isLightWay, string credentials, out long serviceCode, out int serviceResCode)
        {
            return hs.GetFactorNo_TempNo(invoiceId, isLightWay, credentials, out serviceCode, out serviceResCode);
        }

        public static void PrintLightWay(HeaderService hs, PrintInfo print, string credentials)
        {
            hs.SendPrint(print, credentials);
        }

        public static void UpdatePrintInf(HeaderService hs, int actionType, int user, PrintInfo print, string credentials)
        {
            hs.InsertPrintHistory(actionType, user, print, credentials);
        }

        public static TaxDutyServiceDefault GetTaxDutyServiceInf(HeaderService hs, int structure, string credentials)
        {
            return hs.GetTaxDutyDefault(structure, credentials);
        }

        /// <summary>The tax on the sums; the duty comes back through duty.</summary>
        public static double GetTaxValue(HeaderService hs, double dutyBase, double taxBase, double discount, double service, double packing, double carryFee, string credentials, out double duty)
        {
            return hs.GetTaxDuty(dutyBase, taxBase, discount, service, packing, carryFee, credentials, out duty);
        }

        /// <summary>The amount the service's rounding takes off the price.</summary>
        public static int SrvRound(HeaderService hs, long price, string credentials)
        {
            return hs.GetRoundPrice(price, credentials);
        }

        public static GoodInf[] GetGoodsImage(HeaderService hs, int stationID, string credentials)
        {
            return ToGoodInf(hs.GetImageGoodsList(stationID, credentials), 0);
        }

        public static DifferenceInf[] GetDifferenceInf(HeaderService hs, int lang, string credentials)
        {
            return ToDifferenceInf(hs.GetALLDifference(lang, credentials));
        }

        public static DifferenceInf[] GetDifferenceInf(HeaderService hs, int goodCode, int lang, string credentials)
        {
            return ToDifferenceInf(hs.GetGoodDifference(goodCode, lang, credentials));
        }

        /// <summary>Ends the station's session with the service here: the proxy is no longer kept alive.</summary>
        public static string RLogout(HeaderService hs, string credentials)
        {
            Common.RservicProperty = 0;
            return hs.Url;
        }

        private static GoodInf[] ToGoodInf(Good[] goods, int lang)
        {
            return goods?.Select(g => new GoodInf { Code = g.GoodCode, Name = lang == 0 ? g.GoodNameFa : g.GoodNameEn, Price = g.SellPrice, IGroup = g.PocketPCGroup, ImagePath = g.image }).ToArray();
        }

        private static DifferenceInf[] ToDifferenceInf(Difference[] differences)
        {
            return differences?.Select(d => new DifferenceInf { Code = d.DifferenceCode, Name = d.DifferenceName, Price = d.DifferenceCost }).ToArray();
        }
    }

    /// <summary>A serve place or good group as the service lists it.</summary>
    public class ObjInf
    {
        public int ObjCode { get; set; }
        public string ObjName { get; set; }
        public bool IsParent { get; set; }
    }

    /// <summary>
    /// A good as the service lists it. BarCode, LDel and Unit are not in the service's answer and
    /// stay empty.
    /// </summary>
    public class GoodInf
    {
        public int Code { get; set; }
        public string Name { get; set; }
        public double Price { get; set; }
        public int IGroup { get; set; }
        public string BarCode { get; set; }
        public bool LDel { get; set; }
        public string Unit { get; set; }
        public string ImagePath { get; set; }
    }

    public class DifferenceInf
    {
        public int Code { get; set; }
        public string Name { get; set; }
        public int Price { get; set; }
    }
}
