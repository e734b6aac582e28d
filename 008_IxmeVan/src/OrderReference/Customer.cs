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
    public partial class Customer {
        
        private int customerNoField;
        
        private int memberNoField;
        
        private string customerNameField;
        
        private long serialNoField;
        
        private int visitorNoField;
        
        private long invoiceNoField;
        
        private int membershipIDField;
        
        private int familyCountField;
        
        private int discountField;
        
        private string nvcRFIDField;
        
        public int CustomerNo {
            get {
                return this.customerNoField;
            }
            set {
                this.customerNoField = value;
            }
        }
        
        public int MemberNo {
            get {
                return this.memberNoField;
            }
            set {
                this.memberNoField = value;
            }
        }
        
        public string CustomerName {
            get {
                return this.customerNameField;
            }
            set {
                this.customerNameField = value;
            }
        }
        
        public long SerialNo {
            get {
                return this.serialNoField;
            }
            set {
                this.serialNoField = value;
            }
        }
        
        public int VisitorNo {
            get {
                return this.visitorNoField;
            }
            set {
                this.visitorNoField = value;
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
        
        public int MembershipID {
            get {
                return this.membershipIDField;
            }
            set {
                this.membershipIDField = value;
            }
        }
        
        public int FamilyCount {
            get {
                return this.familyCountField;
            }
            set {
                this.familyCountField = value;
            }
        }
        
        public int Discount {
            get {
                return this.discountField;
            }
            set {
                this.discountField = value;
            }
        }
        
        public string nvcRFID {
            get {
                return this.nvcRFIDField;
            }
            set {
                this.nvcRFIDField = value;
            }
        }
    }
}
