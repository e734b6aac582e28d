namespace IxmeVan.OrderReference
{
    using System;
    using System.Diagnostics;
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public partial class InvoiceInfoV2 {
        
        private int invoiceStatusField;
        
        private int ownerField;
        
        private int customerField;
        
        private double discountTotalField;
        
        private double carryFeeTotalField;
        
        private int inChargeField;
        
        private bool facPaymentField;
        
        private int orderTypeField;
        
        private int stationIdField;
        
        private double serviceTotalField;
        
        private double packingTotalField;
        
        private int tableNoField;
        
        private int userField;
        
        private string dateField;
        
        private string detailsStringField;
        
        private string paymentStringField;
        
        private bool balanceField;
        
        private int accountYearField;
        
        private string nvcDescriptionField;
        
        private string tempAddressField;
        
        private int guestNoField;
        
        private long invoiceSerialField;
        
        private int personField;
        
        private long invoiceNoField;
        
        private double sumPriceField;
        
        private double taxTotalField;
        
        private double dutyTotalField;
        
        private int tempNoField;
        
        private string tableNameField;
        
        private string timeField;
        
        private int servePlaceField;
        
        private double roundTotalField;
        
        public int InvoiceStatus {
            get {
                return this.invoiceStatusField;
            }
            set {
                this.invoiceStatusField = value;
            }
        }
        
        public int Owner {
            get {
                return this.ownerField;
            }
            set {
                this.ownerField = value;
            }
        }
        
        public int Customer {
            get {
                return this.customerField;
            }
            set {
                this.customerField = value;
            }
        }
        
        public double DiscountTotal {
            get {
                return this.discountTotalField;
            }
            set {
                this.discountTotalField = value;
            }
        }
        
        public double CarryFeeTotal {
            get {
                return this.carryFeeTotalField;
            }
            set {
                this.carryFeeTotalField = value;
            }
        }
        
        public int InCharge {
            get {
                return this.inChargeField;
            }
            set {
                this.inChargeField = value;
            }
        }
        
        public bool FacPayment {
            get {
                return this.facPaymentField;
            }
            set {
                this.facPaymentField = value;
            }
        }
        
        public int orderType {
            get {
                return this.orderTypeField;
            }
            set {
                this.orderTypeField = value;
            }
        }
        
        public int StationId {
            get {
                return this.stationIdField;
            }
            set {
                this.stationIdField = value;
            }
        }
        
        public double ServiceTotal {
            get {
                return this.serviceTotalField;
            }
            set {
                this.serviceTotalField = value;
            }
        }
        
        public double PackingTotal {
            get {
                return this.packingTotalField;
            }
            set {
                this.packingTotalField = value;
            }
        }
        
        public int TableNo {
            get {
                return this.tableNoField;
            }
            set {
                this.tableNoField = value;
            }
        }
        
        public int User {
            get {
                return this.userField;
            }
            set {
                this.userField = value;
            }
        }
        
        public string Date {
            get {
                return this.dateField;
            }
            set {
                this.dateField = value;
            }
        }
        
        public string DetailsString {
            get {
                return this.detailsStringField;
            }
            set {
                this.detailsStringField = value;
            }
        }
        
        public string PaymentString {
            get {
                return this.paymentStringField;
            }
            set {
                this.paymentStringField = value;
            }
        }
        
        public bool Balance {
            get {
                return this.balanceField;
            }
            set {
                this.balanceField = value;
            }
        }
        
        public int AccountYear {
            get {
                return this.accountYearField;
            }
            set {
                this.accountYearField = value;
            }
        }
        
        public string NvcDescription {
            get {
                return this.nvcDescriptionField;
            }
            set {
                this.nvcDescriptionField = value;
            }
        }
        
        public string TempAddress {
            get {
                return this.tempAddressField;
            }
            set {
                this.tempAddressField = value;
            }
        }
        
        public int GuestNo {
            get {
                return this.guestNoField;
            }
            set {
                this.guestNoField = value;
            }
        }
        
        public long InvoiceSerial {
            get {
                return this.invoiceSerialField;
            }
            set {
                this.invoiceSerialField = value;
            }
        }
        
        public int Person {
            get {
                return this.personField;
            }
            set {
                this.personField = value;
            }
        }
        
        public long InvoiceNo {
            get {
                return this.invoiceNoField;
            }
            set {
                this.invoiceNoField = value;
            }
        }
        
        public double SumPrice {
            get {
                return this.sumPriceField;
            }
            set {
                this.sumPriceField = value;
            }
        }
        
        public double TaxTotal {
            get {
                return this.taxTotalField;
            }
            set {
                this.taxTotalField = value;
            }
        }
        
        public double DutyTotal {
            get {
                return this.dutyTotalField;
            }
            set {
                this.dutyTotalField = value;
            }
        }
        
        public int TempNo {
            get {
                return this.tempNoField;
            }
            set {
                this.tempNoField = value;
            }
        }
        
        public string TableName {
            get {
                return this.tableNameField;
            }
            set {
                this.tableNameField = value;
            }
        }
        
        public string Time {
            get {
                return this.timeField;
            }
            set {
                this.timeField = value;
            }
        }
        
        public int ServePlace {
            get {
                return this.servePlaceField;
            }
            set {
                this.servePlaceField = value;
            }
        }
        
        public double RoundTotal {
            get {
                return this.roundTotalField;
            }
            set {
                this.roundTotalField = value;
            }
        }
    }
}
