namespace IxmeVan.OrderReference {
    using System.Xml.Serialization;
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public partial class InvoicePrintInfo {
        
        private int countPrintingField;
        
        private int countRePrintField;
        
        private int countInvoicePrintField;
        
        private int actionCodeField;
        
        /// <remarks/>
        public int CountPrinting {
            get {
                return this.countPrintingField;
            }
            set {
                this.countPrintingField = value;
            }
        }
        
        /// <remarks/>
        public int CountRePrint {
            get {
                return this.countRePrintField;
            }
            set {
                this.countRePrintField = value;
            }
        }
        
        /// <remarks/>
        public int CountInvoicePrint {
            get {
                return this.countInvoicePrintField;
            }
            set {
                this.countInvoicePrintField = value;
            }
        }
        
        /// <remarks/>
        public int ActionCode {
            get {
                return this.actionCodeField;
            }
            set {
                this.actionCodeField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public partial class ReportTable {
        
        private int partitionIDField;
        
        private string partitionDescriptionField;
        
        private int tableNoField;
        
        private string tableNameField;
        
        private bool emptyField;
        
        private int branchField;
        
        private bool reserveField;
        
        private int nvcMaxUseTimeField;
        
        private int garsoonNoField;
        
        private long invoiceNoField;
        
        private long serialNoField;
        
        private bool balanceField;
        
        private int minuteUseDiffField;
        
        private bool invoicePrintField;
        
        private double invoicePriceField;
        
        /// <remarks/>
        public int PartitionID {
            get {
                return this.partitionIDField;
            }
            set {
                this.partitionIDField = value;
            }
        }
        
        /// <remarks/>
        public string PartitionDescription {
            get {
                return this.partitionDescriptionField;
            }
            set {
                this.partitionDescriptionField = value;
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
        public bool Empty {
            get {
                return this.emptyField;
            }
            set {
                this.emptyField = value;
            }
        }
        
        /// <remarks/>
        public int Branch {
            get {
                return this.branchField;
            }
            set {
                this.branchField = value;
            }
        }
        
        /// <remarks/>
        public bool Reserve {
            get {
                return this.reserveField;
            }
            set {
                this.reserveField = value;
            }
        }
        
        /// <remarks/>
        public int nvcMaxUseTime {
            get {
                return this.nvcMaxUseTimeField;
            }
            set {
                this.nvcMaxUseTimeField = value;
            }
        }
        
        /// <remarks/>
        public int GarsoonNo {
            get {
                return this.garsoonNoField;
            }
            set {
                this.garsoonNoField = value;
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
        public bool Balance {
            get {
                return this.balanceField;
            }
            set {
                this.balanceField = value;
            }
        }
        
        /// <remarks/>
        public int MinuteUseDiff {
            get {
                return this.minuteUseDiffField;
            }
            set {
                this.minuteUseDiffField = value;
            }
        }
        
        /// <remarks/>
        public bool InvoicePrint {
            get {
                return this.invoicePrintField;
            }
            set {
                this.invoicePrintField = value;
            }
        }
        
        /// <remarks/>
        public double InvoicePrice {
            get {
                return this.invoicePriceField;
            }
            set {
                this.invoicePriceField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public partial class FullTable {
        
        private int tableNoField;
        
        private string tableNameField;
        
        private int garsoonNoField;
        
        private long invoiceNoField;
        
        private long serialNoField;
        
        private bool balanceField;
        
        private int partitionIDField;
        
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
        public int GarsoonNo {
            get {
                return this.garsoonNoField;
            }
            set {
                this.garsoonNoField = value;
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
        public bool Balance {
            get {
                return this.balanceField;
            }
            set {
                this.balanceField = value;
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

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public partial class FactorRefferedInfo {
        
        private string nvcFirstNameField;
        
        private string nvcSurNameField;
        
        private long intSerialNoField;
        
        private long noField;
        
        private int invoiceStatusField;
        
        private int customerField;
        
        private double discountTotalField;
        
        private double carryFeeTotalField;
        
        private double sumPriceField;
        
        private double serviceTotalField;
        
        private int orderTypeField;
        
        private int servePlaceField;
        
        private int stationIDField;
        
        private double packingTotalField;
        
        private string dateField;
        
        private string timeField;
        
        private int tableNoField;
        
        private int userNoField;
        
        private string shiftDescriptionField;
        
        private int branchIDField;

        private string serveNameField;

        private string tableNameField;
        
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
        public int InvoiceStatus {
            get {
                return this.invoiceStatusField;
            }
            set {
                this.invoiceStatusField = value;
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
        public double ServiceTotal {
            get {
                return this.serviceTotalField;
            }
            set {
                this.serviceTotalField = value;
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
        public int ServePlace {
            get {
                return this.servePlaceField;
            }
            set {
                this.servePlaceField = value;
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
        public double PackingTotal {
            get {
                return this.packingTotalField;
            }
            set {
                this.packingTotalField = value;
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
        public int TableNo {
            get {
                return this.tableNoField;
            }
            set {
                this.tableNoField = value;
            }
        }
        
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
        public string ShiftDescription {
            get {
                return this.shiftDescriptionField;
            }
            set {
                this.shiftDescriptionField = value;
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
    public partial class UserHistoryInfo {
        
        private long intUserHistoryNoField;
        
        private int branchNoField;
        
        private string actionUserField;
        
        private string actionDateField;
        
        private string actionTimeField;
        
        private int userIDField;
        
        private string userFullNameField;
        
        private string nvcDescriptionField;
        
        /// <remarks/>
        public long intUserHistoryNo {
            get {
                return this.intUserHistoryNoField;
            }
            set {
                this.intUserHistoryNoField = value;
            }
        }
        
        /// <remarks/>
        public int BranchNo {
            get {
                return this.branchNoField;
            }
            set {
                this.branchNoField = value;
            }
        }
        
        /// <remarks/>
        public string ActionUser {
            get {
                return this.actionUserField;
            }
            set {
                this.actionUserField = value;
            }
        }
        
        /// <remarks/>
        public string ActionDate {
            get {
                return this.actionDateField;
            }
            set {
                this.actionDateField = value;
            }
        }
        
        /// <remarks/>
        public string ActionTime {
            get {
                return this.actionTimeField;
            }
            set {
                this.actionTimeField = value;
            }
        }
        
        /// <remarks/>
        public int UserID {
            get {
                return this.userIDField;
            }
            set {
                this.userIDField = value;
            }
        }
        
        /// <remarks/>
        public string UserFullName {
            get {
                return this.userFullNameField;
            }
            set {
                this.userFullNameField = value;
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
    }
}
