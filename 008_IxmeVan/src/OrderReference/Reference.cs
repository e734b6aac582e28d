#pragma warning disable 1591

namespace IxmeVan.OrderReference {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class Person {
        
        private int pPnoField;
        
        private string personnelNumberField;
        
        private string firstNameField;
        
        private string lastNameField;
        
        private bool genderField;
        
        private int jobField;
        
        private int maxCreditField;
        
        /// <remarks/>
        public Int32 pPno {
            get {
                return this.pPnoField;
            }
            set {
                this.pPnoField = value;
            }
        }
        
        /// <remarks/>
        public String PersonnelNumber {
            get {
                return this.personnelNumberField;
            }
            set {
                this.personnelNumberField = value;
            }
        }
        
        /// <remarks/>
        public String FirstName {
            get {
                return this.firstNameField;
            }
            set {
                this.firstNameField = value;
            }
        }
        
        /// <remarks/>
        public String LastName {
            get {
                return this.lastNameField;
            }
            set {
                this.lastNameField = value;
            }
        }
        
        /// <remarks/>
        public Boolean Gender {
            get {
                return this.genderField;
            }
            set {
                this.genderField = value;
            }
        }
        
        /// <remarks/>
        public Int32 Job {
            get {
                return this.jobField;
            }
            set {
                this.jobField = value;
            }
        }
        
        /// <remarks/>
        public Int32 MaxCredit {
            get {
                return this.maxCreditField;
            }
            set {
                this.maxCreditField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class User {
        
        private int userNoField;
        
        private string firstNameField;
        
        private string lastNameField;
        
        private int persNoField;
        
        private int jobField;
        
        private int intAccessLevelField;
        
        private int maxCountRePrintField;
        
        private int maxCountInvoicePrintField;
        
        /// <remarks/>
        public int UserNo {
            get {
                return this.userNoField;
            }
            set {
                this.userNoField = value;
            }
        }
        
        /// <remarks/>
        public string FirstName {
            get {
                return this.firstNameField;
            }
            set {
                this.firstNameField = value;
            }
        }
        
        /// <remarks/>
        public string LastName {
            get {
                return this.lastNameField;
            }
            set {
                this.lastNameField = value;
            }
        }
        
        /// <remarks/>
        public int PersNo {
            get {
                return this.persNoField;
            }
            set {
                this.persNoField = value;
            }
        }
        
        /// <remarks/>
        public int Job {
            get {
                return this.jobField;
            }
            set {
                this.jobField = value;
            }
        }
        
        /// <remarks/>
        public int intAccessLevel {
            get {
                return this.intAccessLevelField;
            }
            set {
                this.intAccessLevelField = value;
            }
        }

        /// <remarks/>
        public int MaxCountRePrint {
            get {
                return this.maxCountRePrintField;
            }
            set {
                this.maxCountRePrintField = value;
            }
        }
        
        /// <remarks/>
        public int MaxCountInvoicePrint {
            get {
                return this.maxCountInvoicePrintField;
            }
            set {
                this.maxCountInvoicePrintField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class FactorEditInfo {
        
        private int codeField;
        
        private long intSerialNoField;
        
        private long noField;
        
        private string dateField;
        
        private string timeField;
        
        private double sumPriceField;
        
        private bool recursiveField;
        
        private double serviceTotalField;
        
        private double carryFeeTotalField;
        
        private double discountTotalField;
        
        private string nvcFirstNameField;
        
        private string nvcSurNameField;
        
        private string shiftDescriptionField;
        
        private double packingTotalField;
        
        private int stationIDField;
        
        private string dateEditField;
        
        private int branchIDField;
        
        private string serveNameField;
        
        private string tableNameField;
        
        /// <remarks/>
        public int Code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
            }
        }
        
        /// <remarks/>
        public long intSerialNo {
            get {
                return this.intSerialNoField;
            }
            set {
                this.intSerialNoField = value;
            }
        }
        
        /// <remarks/>
        public long No {
            get {
                return this.noField;
            }
            set {
                this.noField = value;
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
        public string Time {
            get {
                return this.timeField;
            }
            set {
                this.timeField = value;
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
        public bool Recursive {
            get {
                return this.recursiveField;
            }
            set {
                this.recursiveField = value;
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
        public double CarryFeeTotal {
            get {
                return this.carryFeeTotalField;
            }
            set {
                this.carryFeeTotalField = value;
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
        public string nvcFirstName {
            get {
                return this.nvcFirstNameField;
            }
            set {
                this.nvcFirstNameField = value;
            }
        }
        
        /// <remarks/>
        public string nvcSurName {
            get {
                return this.nvcSurNameField;
            }
            set {
                this.nvcSurNameField = value;
            }
        }
        
        /// <remarks/>
        public string ShiftDescription {
            get {
                return this.shiftDescriptionField;
            }
            set {
                this.shiftDescriptionField = value;
            }
        }
        
        /// <remarks/>
        public double PackingTotal {
            get {
                return this.packingTotalField;
            }
            set {
                this.packingTotalField = value;
            }
        }
        
        /// <remarks/>
        public int StationID {
            get {
                return this.stationIDField;
            }
            set {
                this.stationIDField = value;
            }
        }
        
        /// <remarks/>
        public string DateEdit {
            get {
                return this.dateEditField;
            }
            set {
                this.dateEditField = value;
            }
        }
        
        /// <remarks/>
        public int BranchID {
            get {
                return this.branchIDField;
            }
            set {
                this.branchIDField = value;
            }
        }
        
        /// <remarks/>
        public string ServeName {
            get {
                return this.serveNameField;
            }
            set {
                this.serveNameField = value;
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class Invoice {
        
        private string printInfoField;
        
        private int invoiceStatusField;
        
        private int ownerField;
        
        private int customerField;
        
        private int memberShipIdField;
        
        private string customerNameField;
        
        private double discountTotalField;
        
        private double carryFeeTotalField;
        
        private double sumPriceField;
        
        private int recursiveField;
        
        private int inChargeField;
        
        private bool facPaymentField;
        
        private int orderTypeField;
        
        private int stationIdField;
        
        private double taxTotalField;
        
        private double dutyTotalField;
        
        private double serviceTotalField;
        
        private double packingTotalField;
        
        private int bascoleNoField;
        
        private int shiftNoField;
        
        private int tableNoField;
        
        private string tableNameField;
        
        private int inventoryNoField;
        
        private int userField;
        
        private string dateField;
        
        private string detailsStringField;
        
        private long invoiceNoField;
        
        private long serialNoField;
        
        private int accountYearField;
        
        private int firstInChargeField;
        
        private int guestNoField;
        
        private int tempNoField;
        
        /// <remarks/>
        public string PrintInfo {
            get {
                return this.printInfoField;
            }
            set {
                this.printInfoField = value;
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
        public int MemberShipId {
            get {
                return this.memberShipIdField;
            }
            set {
                this.memberShipIdField = value;
            }
        }
        
        /// <remarks/>
        public string CustomerName {
            get {
                return this.customerNameField;
            }
            set {
                this.customerNameField = value;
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
        public int Recursive {
            get {
                return this.recursiveField;
            }
            set {
                this.recursiveField = value;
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
        public bool FacPayment {
            get {
                return this.facPaymentField;
            }
            set {
                this.facPaymentField = value;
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
        public double PackingTotal {
            get {
                return this.packingTotalField;
            }
            set {
                this.packingTotalField = value;
            }
        }
        
        /// <remarks/>
        public int BascoleNo {
            get {
                return this.bascoleNoField;
            }
            set {
                this.bascoleNoField = value;
            }
        }
        
        /// <remarks/>
        public int ShiftNo {
            get {
                return this.shiftNoField;
            }
            set {
                this.shiftNoField = value;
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
        public string TableName {
            get {
                return this.tableNameField;
            }
            set {
                this.tableNameField = value;
            }
        }
        
        /// <remarks/>
        public int InventoryNo {
            get {
                return this.inventoryNoField;
            }
            set {
                this.inventoryNoField = value;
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
        public long InvoiceNo {
            get {
                return this.invoiceNoField;
            }
            set {
                this.invoiceNoField = value;
            }
        }
        
        /// <remarks/>
        public long SerialNo {
            get {
                return this.serialNoField;
            }
            set {
                this.serialNoField = value;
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
        public int FirstInCharge {
            get {
                return this.firstInChargeField;
            }
            set {
                this.firstInChargeField = value;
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
        public int TempNo {
            get {
                return this.tempNoField;
            }
            set {
                this.tempNoField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class FactorInfo {
        
        private long intSerialNoField;
        
        private long noField;
        
        private string dateField;
        
        private string timeField;
        
        private double sumPriceField;
        
        private bool balanceField;
        
        private bool recursiveField;
        
        private double serviceTotalField;
        
        private double carryFeeTotalField;
        
        private double discountTotalField;
        
        private string nvcDescriptionField;
        
        private string nvcFirstNameField;
        
        private string nvcSurNameField;
        
        private string customerNameField;
        
        private int guestNoField;
        
        private int tempNoField;
        
        private string shiftDescriptionField;
        
        private int stationIDField;
        
        private string tableNameField;
        
        /// <remarks/>
        public long intSerialNo {
            get {
                return this.intSerialNoField;
            }
            set {
                this.intSerialNoField = value;
            }
        }
        
        /// <remarks/>
        public long No {
            get {
                return this.noField;
            }
            set {
                this.noField = value;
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
        public string Time {
            get {
                return this.timeField;
            }
            set {
                this.timeField = value;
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
        public bool Balance {
            get {
                return this.balanceField;
            }
            set {
                this.balanceField = value;
            }
        }
        
        /// <remarks/>
        public bool Recursive {
            get {
                return this.recursiveField;
            }
            set {
                this.recursiveField = value;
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
        public double CarryFeeTotal {
            get {
                return this.carryFeeTotalField;
            }
            set {
                this.carryFeeTotalField = value;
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
        public string NvcDescription {
            get {
                return this.nvcDescriptionField;
            }
            set {
                this.nvcDescriptionField = value;
            }
        }
        
        /// <remarks/>
        public string nvcFirstName {
            get {
                return this.nvcFirstNameField;
            }
            set {
                this.nvcFirstNameField = value;
            }
        }
        
        /// <remarks/>
        public string nvcSurName {
            get {
                return this.nvcSurNameField;
            }
            set {
                this.nvcSurNameField = value;
            }
        }
        
        /// <remarks/>
        public string CustomerName {
            get {
                return this.customerNameField;
            }
            set {
                this.customerNameField = value;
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
        public int TempNo {
            get {
                return this.tempNoField;
            }
            set {
                this.tempNoField = value;
            }
        }
        
        /// <remarks/>
        public string ShiftDescription {
            get {
                return this.shiftDescriptionField;
            }
            set {
                this.shiftDescriptionField = value;
            }
        }
        
        /// <remarks/>
        public int StationID {
            get {
                return this.stationIDField;
            }
            set {
                this.stationIDField = value;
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
    }
}

#pragma warning restore 1591
