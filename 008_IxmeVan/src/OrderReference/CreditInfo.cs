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
    public partial class CreditInfo {
        
        private long creditDebitField;
        
        private long totalCustomerCreditField;
        
        private long totalCustomerFactorField;
        
        private long totalCustomerCreditAllField;
        
        private long totalCustomerFactorAllField;
        
        private long totalSpecialCreditField;
        
        private long totalSpecialCustomerFactorField;
        
        private double discountField;
        
        public long CreditDebit {
            get {
                return this.creditDebitField;
            }
            set {
                this.creditDebitField = value;
            }
        }
        
        public long TotalCustomerCredit {
            get {
                return this.totalCustomerCreditField;
            }
            set {
                this.totalCustomerCreditField = value;
            }
        }
        
        public long TotalCustomerFactor {
            get {
                return this.totalCustomerFactorField;
            }
            set {
                this.totalCustomerFactorField = value;
            }
        }
        
        public long TotalCustomerCreditAll {
            get {
                return this.totalCustomerCreditAllField;
            }
            set {
                this.totalCustomerCreditAllField = value;
            }
        }
        
        public long TotalCustomerFactorAll {
            get {
                return this.totalCustomerFactorAllField;
            }
            set {
                this.totalCustomerFactorAllField = value;
            }
        }
        
        public long TotalSpecialCredit {
            get {
                return this.totalSpecialCreditField;
            }
            set {
                this.totalSpecialCreditField = value;
            }
        }
        
        public long TotalSpecialCustomerFactor {
            get {
                return this.totalSpecialCustomerFactorField;
            }
            set {
                this.totalSpecialCustomerFactorField = value;
            }
        }
        
        public double Discount {
            get {
                return this.discountField;
            }
            set {
                this.discountField = value;
            }
        }
    }
}
