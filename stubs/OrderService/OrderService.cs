// Stand-in for the order web service (HeaderService.asmx) that 008_IxmeVan's proxy
// OrderReference.HeaderService calls: a small SOAP 1.1 listener on 127.0.0.1:18084 (document,
// literal, wrapped, namespace http://tempuri.org/) serving the operations Tools.CommonClient uses,
// from the data in OrderData.xml. Invoices it is sent are kept in memory while it runs.
// The goods string of an order (Get_FinishedGoods_AddMode) is read here as lines ended by ';'
// whose fields, split by ',', begin with count and good code (the client's separators are hidden).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using System.Xml.Serialization;
using IxmeVan.OrderReference;

namespace OrderService
{
    [XmlRoot(Namespace = Soap.Tempuri), XmlType(Namespace = Soap.Tempuri)]
    public class OrderData
    {
        public double TaxPercent;
        public double DutyPercent;
        public long RoundTo;
        public int InventoryNo;
        public Station[] Stations;
        public Structure[] Structures;
        public ServePlace[] ServePlaces;
        public PocketPCGroups[] Groups;
        public Good[] Goods;
        public Difference[] Differences;
    }

    /// <summary>A service structure (the kiosk's Service setting) and its percent.</summary>
    public class Structure
    {
        public int No;
        public double DutyPercent;
    }

    /// <summary>The operations; a method's name and parameters are the operation's.</summary>
    public class Operations
    {
        private readonly OrderData data;
        private readonly List<InvoiceInfoV2> invoices = new List<InvoiceInfoV2>();
        private readonly List<PrintInfo> prints = new List<PrintInfo>();
        private readonly List<string> printHistory = new List<string>();
        private long lastInvoiceNo;
        private int lastTempNo;

        /// <summary>The DateTimeValue header of the request being served.</summary>
        public string DateTimeValue;

        public Operations(OrderData data)
        {
            this.data = data;
        }

        private Station FindStation(int stationNo)
        {
            return data.Stations.FirstOrDefault(s => s.StationNo == stationNo);
        }

        /// <summary>The station whose number the header value holds.</summary>
        public Station GetStation(string credentials)
        {
            foreach (Match number in Regex.Matches(DateTimeValue ?? "", "[0-9]+"))
            {
                Station station = FindStation(int.Parse(number.Value));
                if (station != null) return station;
            }
            return null;
        }

        public Station GetStation_Shop(int stationNo, string credentials)
        {
            return FindStation(stationNo);
        }

        public ServePlace[] GetAllServePlace(int lang, string credentials)
        {
            return data.ServePlaces;
        }

        public PocketPCGroups[] GetAllPocketPCGroup(int stationID, int lang, string credentials)
        {
            return FindStation(stationID) == null ? new PocketPCGroups[0] : data.Groups;
        }

        public Good[] GetGoodsList(bool mojodiOnly, int stationID, int lang, string credentials)
        {
            if (FindStation(stationID) == null) return new Good[0];
            return data.Goods.Where(g => !mojodiOnly || !g.MojodiControl || g.Mojodi > 0).ToArray();
        }

        /// <summary>The stock-kept goods, for a known inventory and station.</summary>
        public Good[] GetInventoryGood(int inventoryNo, int stationCode, int stationID, string credentials)
        {
            Station station = FindStation(stationID);
            if (inventoryNo != data.InventoryNo || station == null || station.ObjCode != stationCode) return new Good[0];
            return data.Goods.Where(g => g.MojodiControl).ToArray();
        }

        public Good[] GetImageGoodsList(int stationID, string credentials)
        {
            if (FindStation(stationID) == null) return new Good[0];
            return data.Goods.Where(g => !string.IsNullOrEmpty(g.image)).ToArray();
        }

        public Difference[] GetALLDifference(int lang, string credentials)
        {
            return data.Differences;
        }

        /// <summary>The differences whose codes the good lists (comma-separated).</summary>
        public Difference[] GetGoodDifference(int goodCode, int lang, string credentials)
        {
            Good good = data.Goods.FirstOrDefault(g => g.GoodCode == goodCode);
            if (good == null || string.IsNullOrEmpty(good.Differences)) return new Difference[0];
            int[] codes = good.Differences.Split(',').Select(int.Parse).ToArray();
            return data.Differences.Where(d => codes.Contains(d.DifferenceCode)).ToArray();
        }

        public TaxDutyServiceDefault GetTaxDutyDefault(int structure, string credentials)
        {
            Structure found = data.Structures.FirstOrDefault(s => s.No == structure);
            return found == null ? null : new TaxDutyServiceDefault { DutyPercent = found.DutyPercent };
        }

        /// <summary>The tax on taxBase and the duty on dutyBase, at the service's percents.</summary>
        public double GetTaxDuty(double dutyBase, double taxBase, double discount, double service, double packing, double carryFee, string credentials, out double duty)
        {
            duty = Math.Round(dutyBase * data.DutyPercent / 100);
            return Math.Round(taxBase * data.TaxPercent / 100);
        }

        /// <summary>What rounding the price down to RoundTo takes off.</summary>
        public int GetRoundPrice(long price, string credentials)
        {
            return (int)(price % data.RoundTo);
        }

        /// <summary>The goods of the order that can't be sold: unknown codes, and stock-kept goods short of the count.</summary>
        public Good[] Get_FinishedGoods_AddMode(string DetailString, string credentials)
        {
            List<Good> finished = new List<Good>();
            foreach (string line in (DetailString ?? "").Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string[] fields = line.Split(',');
                double count = double.Parse(fields[0]);
                int code = int.Parse(fields[1]);
                Good good = data.Goods.FirstOrDefault(g => g.GoodCode == code);
                if (good == null)
                    finished.Add(new Good { GoodCode = code });
                else if (good.MojodiControl && good.Mojodi < count)
                    finished.Add(good);
            }
            return finished.ToArray();
        }

        /// <summary>Keeps the invoice; its serial, or 0 when it has no goods or comes from no known station.</summary>
        public int AddNewInvoiceV2(InvoiceInfoV2 invoice, string credentials)
        {
            if (string.IsNullOrEmpty(invoice.GoodsStr) || !data.Stations.Any(s => s.ObjCode == invoice.StationCode)) return 0;
            invoice.InvoiceSerial = invoices.Count + 1;
            invoices.Add(invoice);
            return (int)invoice.InvoiceSerial;
        }

        /// <summary>Gives a kept invoice its factor number (FichNo) and service number (FichTempNo).</summary>
        public long GetFactorNo_TempNo(long serialno, bool temporaryNoStatus, string credentials, out long FichNo, out int FichTempNo)
        {
            InvoiceInfoV2 invoice = invoices.FirstOrDefault(i => i.InvoiceSerial == serialno);
            if (invoice == null) throw new ArgumentException("No invoice " + serialno);
            if (invoice.InvoiceNo == 0)
            {
                invoice.InvoiceNo = ++lastInvoiceNo;
                invoice.TempNo = ++lastTempNo;
            }
            FichNo = invoice.InvoiceNo;
            FichTempNo = invoice.TempNo;
            return invoice.InvoiceSerial;
        }

        public Invoice GetInvoice(long InvoiceNo, string credentials)
        {
            InvoiceInfoV2 i = invoices.FirstOrDefault(x => x.InvoiceNo == InvoiceNo);
            if (i == null) return null;
            return new Invoice { InvoiceNo = i.InvoiceNo, SerialNo = i.InvoiceSerial, TempNo = i.TempNo, DetailsString = i.GoodsStr, GuestNo = i.GuestNo, TableNo = i.str_table, StationId = i.StationCode, DiscountTotal = i.FactorDisc };
        }

        public void SendPrint(PrintInfo pinfo, string credentials)
        {
            if (!invoices.Any(i => i.InvoiceNo == pinfo.InvoiceNoShow)) throw new ArgumentException("No invoice " + pinfo.InvoiceNoShow);
            prints.Add(pinfo);
        }

        public void InsertPrintHistory(int actionType, int user, PrintInfo pinfo, string credentials)
        {
            printHistory.Add(actionType + " " + user + " " + pinfo.InvoiceNoShow);
        }
    }

    /// <summary>Reads each SOAP call, runs the operation of its name and writes the answer.</summary>
    public static class Soap
    {
        public const string Tempuri = "http://tempuri.org/";
        private static readonly XNamespace Envelope = "http://schemas.xmlsoap.org/soap/envelope/";
        private static readonly Dictionary<string, XmlSerializer> serializers = new Dictionary<string, XmlSerializer>();

        private static XmlSerializer Serializer(Type type, string element)
        {
            string key = type.FullName + " " + element;
            if (!serializers.ContainsKey(key))
                serializers[key] = new XmlSerializer(type, new XmlRootAttribute(element) { Namespace = Tempuri });
            return serializers[key];
        }

        private static XElement ToElement(Type type, string element, object value)
        {
            XDocument doc = new XDocument();
            using (var writer = doc.CreateWriter())
                Serializer(type, element).Serialize(writer, value);
            return doc.Root;
        }

        public static string Call(Operations operations, string request)
        {
            XElement call = XDocument.Parse(request).Root.Element(Envelope + "Body").Elements().First();
            MethodInfo method = typeof(Operations).GetMethod(call.Name.LocalName);
            if (method == null) throw new MissingMethodException("HeaderService", call.Name.LocalName);
            ParameterInfo[] parameters = method.GetParameters();
            object[] arguments = new object[parameters.Length];
            for (int i = 0; i < parameters.Length; i++)
            {
                if (parameters[i].IsOut) continue;
                Type type = parameters[i].ParameterType;
                XElement element = call.Element(XName.Get(parameters[i].Name, Tempuri));
                arguments[i] = element == null
                    ? (type.IsValueType ? Activator.CreateInstance(type) : null)
                    : Serializer(type, parameters[i].Name).Deserialize(element.CreateReader());
            }
            object result;
            try { result = method.Invoke(operations, arguments); }
            catch (TargetInvocationException e) { throw e.InnerException; }
            XElement response = new XElement(XName.Get(method.Name + "Response", Tempuri));
            if (method.ReturnType != typeof(void) && result != null)
                response.Add(ToElement(method.ReturnType, method.Name + "Result", result));
            for (int i = 0; i < parameters.Length; i++)
                if (parameters[i].IsOut)
                    response.Add(ToElement(parameters[i].ParameterType.GetElementType(), parameters[i].Name, arguments[i]));
            return Wrap(response);
        }

        public static string Fault(Exception e)
        {
            return Wrap(new XElement(Envelope + "Fault", new XElement("faultcode", "soap:Server"), new XElement("faultstring", e.Message)));
        }

        private static string Wrap(XElement body)
        {
            return new XDocument(new XElement(Envelope + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Envelope), new XElement(Envelope + "Body", body))).ToString();
        }
    }

    public static class Program
    {
        public static void Main(string[] args)
        {
            string folder = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
            OrderData data;
            using (var file = File.OpenRead(Path.Combine(folder, "OrderData.xml")))
                data = (OrderData)new XmlSerializer(typeof(OrderData)).Deserialize(file);
            Operations operations = new Operations(data);
            HttpListener listener = new HttpListener();
            listener.Prefixes.Add(args.Length > 0 ? args[0] : "http://127.0.0.1:18084/");
            listener.Start();
            Console.WriteLine("OrderService listening on " + listener.Prefixes.First());
            while (true)
            {
                HttpListenerContext context = listener.GetContext();
                string answer;
                try
                {
                    using (var reader = new StreamReader(context.Request.InputStream, Encoding.UTF8))
                    {
                        operations.DateTimeValue = context.Request.Headers["DateTimeValue"];
                        answer = Soap.Call(operations, reader.ReadToEnd());
                    }
                }
                catch (Exception e)
                {
                    Console.WriteLine(e);
                    context.Response.StatusCode = 500;
                    answer = Soap.Fault(e);
                }
                byte[] bytes = Encoding.UTF8.GetBytes(answer);
                context.Response.ContentType = "text/xml; charset=utf-8";
                context.Response.ContentLength64 = bytes.Length;
                context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                context.Response.Close();
            }
        }
    }
}
