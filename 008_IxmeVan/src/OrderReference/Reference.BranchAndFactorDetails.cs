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
    public class Branch {
        
        private int branchNoField;
        
        private string branchNameField;
        
        private int branchTypeField;
        
        private bool branchActiveField;
        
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
        public string BranchName {
            get {
                return this.branchNameField;
            }
            set {
                this.branchNameField = value;
            }
        }
        
        /// <remarks/>
        public int BranchType {
            get {
                return this.branchTypeField;
            }
            set {
                this.branchTypeField = value;
            }
        }
        
        /// <remarks/>
        public bool BranchActive {
            get {
                return this.branchActiveField;
            }
            set {
                this.branchActiveField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class FactorHistoryInfo {
        
        private long intSerialNoField;
        
        private long noField;
        
        private string dateField;
        
        private string timeField;
        
        private int userIDField;
        
        private string actionDescriptionField;
        
        private int actionCodeField;
        
        private int historyCodeField;
        
        private int branchField;
        
        private bool bitSmsPaykField;
        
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
        public int UserID {
            get {
                return this.userIDField;
            }
            set {
                this.userIDField = value;
            }
        }
        
        /// <remarks/>
        public string ActionDescription {
            get {
                return this.actionDescriptionField;
            }
            set {
                this.actionDescriptionField = value;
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
        
        /// <remarks/>
        public int HistoryCode {
            get {
                return this.historyCodeField;
            }
            set {
                this.historyCodeField = value;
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
        public bool BitSmsPayk {
            get {
                return this.bitSmsPaykField;
            }
            set {
                this.bitSmsPaykField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class FactorPaymentInfo {
        
        private string dateField;
        
        private string timeField;
        
        private double sumPriceField;
        
        private string paymentTypeField;
        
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
        public string PaymentType {
            get {
                return this.paymentTypeField;
            }
            set {
                this.paymentTypeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class FactorPeykInfo {
        
        private long intSerialNoField;
        
        private long noField;
        
        private string dateField;
        
        private string timeField;
        
        private double sumPriceField;
        
        private string userNameField;
        
        private string custAddressField;
        
        private long custCodeField;
        
        private string servePlaceNameField;
        
        private int servePlaceField;
        
        private string nvcDescriptionField;
        
        private int distanceField;
        
        private string mobileField;
        
        private int intWarnField;
        
        private string tempAddressField;
        
        private int guestNoField;
        
        private int tempNoField;
        
        private string shiftDescriptionField;
        
        private int tafsiliField;
        
        private string dateSendField;
        
        private string timeSendField;
        
        private string peykNameField;
        
        private int remainMinuteSendField;
        
        private int peykIDField;
        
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
        public string UserName {
            get {
                return this.userNameField;
            }
            set {
                this.userNameField = value;
            }
        }
        
        /// <remarks/>
        public string CustAddress {
            get {
                return this.custAddressField;
            }
            set {
                this.custAddressField = value;
            }
        }
        
        /// <remarks/>
        public long CustCode {
            get {
                return this.custCodeField;
            }
            set {
                this.custCodeField = value;
            }
        }
        
        /// <remarks/>
        public string ServePlaceName {
            get {
                return this.servePlaceNameField;
            }
            set {
                this.servePlaceNameField = value;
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
        public string NvcDescription {
            get {
                return this.nvcDescriptionField;
            }
            set {
                this.nvcDescriptionField = value;
            }
        }
        
        /// <remarks/>
        public int Distance {
            get {
                return this.distanceField;
            }
            set {
                this.distanceField = value;
            }
        }
        
        /// <remarks/>
        public string Mobile {
            get {
                return this.mobileField;
            }
            set {
                this.mobileField = value;
            }
        }
        
        /// <remarks/>
        public int intWarn {
            get {
                return this.intWarnField;
            }
            set {
                this.intWarnField = value;
            }
        }
        
        /// <remarks/>
        public string TempAddress {
            get {
                return this.tempAddressField;
            }
            set {
                this.tempAddressField = value;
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
        public int Tafsili {
            get {
                return this.tafsiliField;
            }
            set {
                this.tafsiliField = value;
            }
        }
        
        /// <remarks/>
        public string DateSend {
            get {
                return this.dateSendField;
            }
            set {
                this.dateSendField = value;
            }
        }
        
        /// <remarks/>
        public string TimeSend {
            get {
                return this.timeSendField;
            }
            set {
                this.timeSendField = value;
            }
        }
        
        /// <remarks/>
        public string PeykName {
            get {
                return this.peykNameField;
            }
            set {
                this.peykNameField = value;
            }
        }
        
        /// <remarks/>
        public int RemainMinuteSend {
            get {
                return this.remainMinuteSendField;
            }
            set {
                this.remainMinuteSendField = value;
            }
        }
        
        /// <remarks/>
        public int PeykID {
            get {
                return this.peykIDField;
            }
            set {
                this.peykIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class FactorTableInfo {
        
        private long intSerialNoField;
        
        private long noField;
        
        private string dateField;
        
        private string timeField;
        
        private double sumPriceField;
        
        private bool facPaymentField;
        
        private string userNameField;
        
        private string tableNameField;
        
        private int guestNoField;
        
        private int tempNoField;
        
        private int tableNoField;
        
        private string shiftDescriptionField;
        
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
        public bool FacPayment {
            get {
                return this.facPaymentField;
            }
            set {
                this.facPaymentField = value;
            }
        }
        
        /// <remarks/>
        public string UserName {
            get {
                return this.userNameField;
            }
            set {
                this.userNameField = value;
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
        public int TableNo {
            get {
                return this.tableNoField;
            }
            set {
                this.tableNoField = value;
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
    }
}

#pragma warning restore 1591
