using System;
using System.Linq;
using IxmeVan;
using IxmeVan.OrderReference;
using Tools;
using Xunit;

namespace IxmeVan.Tests
{
    /// <summary>
    /// The order client behind its activation: the calls ClsOrder makes (Tools.CommonClient and the
    /// proxy HeaderService) against the order service stand-in, station 1 of stubs/OrderService.
    /// </summary>
    public class OrderClientTests
    {
        private const string Credentials = "";

        private static HeaderService Connect()
        {
            Assert.True(Common.ConnectToServer(""));
            HeaderService hs = Common.GetHeaderService();
            hs.DateTimeValue = "1";
            return hs;
        }

        [Fact]
        public void WithoutActivationTheClientDoesNotStart()
        {
            // This machine keeps no activation code, and Mono reads no disk or CPU serials.
            Exception e = Assert.ThrowsAny<Exception>(() => new ClsOrder());
            Assert.Contains("FrmActivate", e.StackTrace);
        }

        [Fact]
        public void ReadsTheStationServePlacesGroupsAndTheirGoods()
        {
            HeaderService hs = Connect();
            Assert.Equal(101, CommonClient.ObjCode(hs, Credentials));
            Assert.Equal("kiosk1", CommonClient.GetStationInfo(hs, 1, Credentials).ComputerName);
            Assert.Equal(new[] { 1, 4 }, CommonClient.GetServeMan(hs, 0, Credentials).Select(p => p.ObjCode));
            ObjInf[] groups = CommonClient.GetPocketPCGroup(hs, 1, 0, Credentials);
            Assert.Equal(new[] { 10, 20 }, groups.Select(g => g.ObjCode));
            Assert.Equal("پیتزا", groups[0].ObjName);
            GoodInf[] goods = CommonClient.GetGoodInf(hs, false, 1, 0, Credentials);
            Assert.Equal(new[] { 1001, 1002 }, goods.Where(g => g.IGroup == 10).Select(g => g.Code));
            Assert.Equal(new[] { 2001, 2002 }, goods.Where(g => g.IGroup == 20).Select(g => g.Code));
            Assert.Equal(250000, goods[0].Price);
            Assert.Equal(new[] { 1, 2 }, CommonClient.GetDifferenceInf(hs, 1001, 0, Credentials).Select(d => d.Code));
            Assert.Empty(CommonClient.GetPocketPCGroup(hs, 9, 0, Credentials));
        }

        [Fact]
        public void SavesAnInvoiceThatTheServiceThenHolds()
        {
            HeaderService hs = Connect();
            InvoiceInfoV2 info = new InvoiceInfoV2 { GoodsStr = "2,1001,250000,0,1;", StationCode = 101, GuestNo = 3, str_table = 5, FactorDisc = 600 };
            int serial = CommonClient.GetInvoice(hs, info, Credentials);
            Assert.True(serial > 0);
            long factorNo;
            int serviceNo;
            Assert.Equal(serial, CommonClient.GetService(hs, serial, false, Credentials, out factorNo, out serviceNo));
            Assert.True(factorNo > 0 && serviceNo > 0);
            CommonClient.PrintLightWay(hs, new PrintInfo { ObjCode = 101, InvoiceNoShow = factorNo }, Credentials);
            Invoice saved = hs.GetInvoice(factorNo, Credentials);
            Assert.Equal("2,1001,250000,0,1;", saved.DetailsString);
            Assert.Equal(new long[] { serial, 3, 5 }, new long[] { saved.SerialNo, saved.GuestNo, saved.TableNo });
            Assert.Equal(0, CommonClient.GetInvoice(hs, new InvoiceInfoV2 { GoodsStr = "1,1001;", StationCode = 999 }, Credentials));
        }

        [Fact]
        public void RefusesUnknownGoodsAndGoodsShortOfStock()
        {
            HeaderService hs = Connect();
            Assert.Empty(CommonClient.CheckGoodsMojoodi(hs, "2,1001,250000,0,1;3,2001,35000,0,1;", Credentials));
            Good[] refused = CommonClient.CheckGoodsMojoodi(hs, "1,9999,10,0,1;1,2002,15000,0,1;13,2001,35000,0,1;", Credentials);
            Assert.Equal(new[] { 9999, 2002, 2001 }, refused.Select(g => g.GoodCode));
        }
    }
}
