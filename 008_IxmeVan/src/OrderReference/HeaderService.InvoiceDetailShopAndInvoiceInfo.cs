using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Xml.Serialization;
using System.Web.Services;
using System.Web.Services.Protocols;



namespace IxmeVan.OrderReference {
    
    public partial class HeaderService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        public Good[] EndGetInvoiceDetail_Shop(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Good[])(results[0]));
        }

        /// <remarks/>
        public void GetInvoiceDetail_ShopAsync(long invoice_serial, int app_lang, string credentials) {
            this.GetInvoiceDetail_ShopAsync(invoice_serial, app_lang, credentials, null);
        }

        /// <remarks/>
        public void GetInvoiceDetail_ShopAsync(long invoice_serial, int app_lang, string credentials, object userState) {
            if ((this.getInvoiceDetailShopCallback == null)) {
                this.getInvoiceDetailShopCallback = new System.Threading.SendOrPostCallback(this.OnGetInvoiceDetailShopCompleted);
            }
            this.InvokeAsync("GetInvoiceDetail_Shop", new object[] {
                        invoice_serial,
                        app_lang,
                        credentials}, this.getInvoiceDetailShopCallback, userState);
        }
        
        private void OnGetInvoiceDetailShopCompleted(object arg) {
            if ((this.getInvoiceDetailShopCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getInvoiceDetailShopCompletedHandler(this, new GetInvoiceDetail_ShopCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }

        private bool IsValidServiceUrl(string url) {
            if (((url == null) 
                        || (url == string.Empty))) {
                return false;
            }
            System.Uri wsUri = new System.Uri(url);
            if (((wsUri.Port >= 1024) 
                        && (string.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) == 0))) {
                return true;
            }
            return false;
        }
    }
}



namespace IxmeVan.OrderReference {
    using System.Xml.Serialization;
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public partial class InvoiceInfo {
        
        private long invoiceNoField;
        
        private int invoiceStatusField;
        
        private int ownerField;
        
        private int customerField;
        
        private double discountTotalField;
        
        private double carryFeeTotalField;
        
        private double sumPriceField;
        
        private int inChargeField;
        
        private int orderTypeField;
        
        private int stationIdField;
        
        private double taxTotalField;
        
        private double dutyTotalField;
        
        private double serviceTotalField;
        
        private int tableNoField;
        
        private int userField;
        
        private string dateField;
        
        private string detailsStringField;
        
        private int accountYearField;
        
        private int guestNoField;
        
        private long invoiceSerialField;
        
        private InvoicePrintInfo printInfoField;
        
        private int tempNoField;
        
        private string tableNameField;
        
        private string timeField;
        
        private int personField;
        
        private string nvcDescriptionField;
        
        private int partitionIDField;
        
        /// <remarks/>
        public long InvoiceNo {
            get {
                return this.invoiceNoField;
            }
            set {
                this.invoiceNoField = value;
            }
        }
        
        /// <remarks/>
        public int InvoiceStatus {
            get {
                return this.invoiceStatusField;
            }
            set {
                this.invoiceStatusField = value;
            }
        }
        
        /// <remarks/>
        public int Owner {
            get {
                return this.ownerField;
            }
            set {
                this.ownerField = value;
            }
        }
        
        /// <remarks/>
        public int Customer {
            get {
                return this.customerField;
            }
            set {
                this.customerField = value;
            }
        }
        
        /// <remarks/>
        public double DiscountTotal {
            get {
                return this.discountTotalField;
            }
            set {
                this.discountTotalField = value;
            }
        }
        
        /// <remarks/>
        public double CarryFeeTotal {
            get {
                return this.carryFeeTotalField;
            }
            set {
                this.carryFeeTotalField = value;
            }
        }
        
        /// <remarks/>
        public double SumPrice {
            get {
                return this.sumPriceField;
            }
            set {
                this.sumPriceField = value;
            }
        }
        
        /// <remarks/>
        public int InCharge {
            get {
                return this.inChargeField;
            }
            set {
                this.inChargeField = value;
            }
        }
        
        /// <remarks/>
        public int orderType {
            get {
                return this.orderTypeField;
            }
            set {
                this.orderTypeField = value;
            }
        }
        
        /// <remarks/>
        public int StationId {
            get {
                return this.stationIdField;
            }
            set {
                this.stationIdField = value;
            }
        }
        
        /// <remarks/>
        public double TaxTotal {
            get {
                return this.taxTotalField;
            }
            set {
                this.taxTotalField = value;
            }
        }
        
        /// <remarks/>
        public double DutyTotal {
            get {
                return this.dutyTotalField;
            }
            set {
                this.dutyTotalField = value;
            }
        }
        
        /// <remarks/>
        public double ServiceTotal {
            get {
                return this.serviceTotalField;
            }
            set {
                this.serviceTotalField = value;
            }
        }
        
        /// <remarks/>
        public int TableNo {
            get {
                return this.tableNoField;
            }
            set {
                this.tableNoField = value;
            }
        }
        
        /// <remarks/>
        public int User {
            get {
                return this.userField;
            }
            set {
                this.userField = value;
            }
        }
        
        /// <remarks/>
        public string Date {
            get {
                return this.dateField;
            }
            set {
                this.dateField = value;
            }
        }
        
        /// <remarks/>
        public string DetailsString {
            get {
                return this.detailsStringField;
            }
            set {
                this.detailsStringField = value;
            }
        }
        
        /// <remarks/>
        public int AccountYear {
            get {
                return this.accountYearField;
            }
            set {
                this.accountYearField = value;
            }
        }
        
        /// <remarks/>
        public int GuestNo {
            get {
                return this.guestNoField;
            }
            set {
                this.guestNoField = value;
            }
        }
        
        /// <remarks/>
        public long InvoiceSerial {
            get {
                return this.invoiceSerialField;
            }
            set {
                this.invoiceSerialField = value;
            }
        }
        
        /// <remarks/>
        public InvoicePrintInfo PrintInfo {
            get {
                return this.printInfoField;
            }
            set {
                this.printInfoField = value;
            }
        }
        
        /// <remarks/>
        public int TempNo {
            get {
                return this.tempNoField;
            }
            set {
                this.tempNoField = value;
            }
        }
        
        /// <remarks/>
        public string TableName {
            get {
                return this.tableNameField;
            }
            set {
                this.tableNameField = value;
            }
        }
        
        /// <remarks/>
        public string Time {
            get {
                return this.timeField;
            }
            set {
                this.timeField = value;
            }
        }
        
        /// <remarks/>
        public int Person {
            get {
                return this.personField;
            }
            set {
                this.personField = value;
            }
        }
        
        /// <remarks/>
        public string NvcDescription {
            get {
                return this.nvcDescriptionField;
            }
            set {
                this.nvcDescriptionField = value;
            }
        }
        
        /// <remarks/>
        public int PartitionID {
            get {
                return this.partitionIDField;
            }
            set {
                this.partitionIDField = value;
            }
        }
    }
}
