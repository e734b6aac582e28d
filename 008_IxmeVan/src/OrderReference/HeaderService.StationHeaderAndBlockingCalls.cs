namespace IxmeVan.OrderReference {
    using System;
    using System.Net;

    // The rest of HeaderService: the blocking calls of the operations that Tools.CommonClient makes
    // for ClsOrder (their callback fields and events are in the other pieces), the header value
    // that names the station, and the completion of InsertUserHistory_Shop from HeaderService.ShopInvoiceCalls.cs.
    public partial class HeaderService : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Set once the station is known (ClsOrder.CheckStation); every later call sends it in the
        /// DateTimeValue HTTP header, and the service answers for that station.
        /// </summary>
        public string DateTimeValue { get; set; }

        protected override WebRequest GetWebRequest(Uri uri) {
            WebRequest request = base.GetWebRequest(uri);
            if (this.DateTimeValue != null)
                request.Headers["DateTimeValue"] = this.DateTimeValue;
            return request;
        }

        private void OnInsertUserHistoryShopCompleted(object arg) {
            if ((this.insertUserHistoryShopCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.insertUserHistoryShopCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetStation", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Station GetStation(string credentials) {
            object[] results = this.Invoke("GetStation", new object[] {credentials});
            return ((Station)(results[0]));
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllServePlace", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public ServePlace[] GetAllServePlace(int lang, string credentials) {
            object[] results = this.Invoke("GetAllServePlace", new object[] {lang, credentials});
            return ((ServePlace[])(results[0]));
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetGoodsList", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Good[] GetGoodsList(bool mojodiOnly, int stationID, int lang, string credentials) {
            object[] results = this.Invoke("GetGoodsList", new object[] {mojodiOnly, stationID, lang, credentials});
            return ((Good[])(results[0]));
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInventoryGood", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Good[] GetInventoryGood(int inventoryNo, int stationCode, int stationID, string credentials) {
            object[] results = this.Invoke("GetInventoryGood", new object[] {inventoryNo, stationCode, stationID, credentials});
            return ((Good[])(results[0]));
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetImageGoodsList", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Good[] GetImageGoodsList(int stationID, string credentials) {
            object[] results = this.Invoke("GetImageGoodsList", new object[] {stationID, credentials});
            return ((Good[])(results[0]));
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetALLDifference", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Difference[] GetALLDifference(int lang, string credentials) {
            object[] results = this.Invoke("GetALLDifference", new object[] {lang, credentials});
            return ((Difference[])(results[0]));
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetGoodDifference", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Difference[] GetGoodDifference(int goodCode, int lang, string credentials) {
            object[] results = this.Invoke("GetGoodDifference", new object[] {goodCode, lang, credentials});
            return ((Difference[])(results[0]));
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTaxDutyDefault", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public TaxDutyServiceDefault GetTaxDutyDefault(int structure, string credentials) {
            object[] results = this.Invoke("GetTaxDutyDefault", new object[] {structure, credentials});
            return ((TaxDutyServiceDefault)(results[0]));
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTaxDuty", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public double GetTaxDuty(double dutyBase, double taxBase, double discount, double service, double packing, double carryFee, string credentials, out double duty) {
            object[] results = this.Invoke("GetTaxDuty", new object[] {dutyBase, taxBase, discount, service, packing, carryFee, credentials});
            duty = ((double)(results[1]));
            return ((double)(results[0]));
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRoundPrice", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int GetRoundPrice(long price, string credentials) {
            object[] results = this.Invoke("GetRoundPrice", new object[] {price, credentials});
            return ((int)(results[0]));
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddNewInvoiceV2", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int AddNewInvoiceV2(InvoiceInfoV2 invoice, string credentials) {
            object[] results = this.Invoke("AddNewInvoiceV2", new object[] {invoice, credentials});
            return ((int)(results[0]));
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendPrint", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void SendPrint(PrintInfo pinfo, string credentials) {
            this.Invoke("SendPrint", new object[] {pinfo, credentials});
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertPrintHistory", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void InsertPrintHistory(int actionType, int user, PrintInfo pinfo, string credentials) {
            this.Invoke("InsertPrintHistory", new object[] {actionType, user, pinfo, credentials});
        }
    }
}
