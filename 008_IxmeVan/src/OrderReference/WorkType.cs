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
    public partial class WorkType {
        
        private int codeField;
        
        private string descriptionField;
        
        private long totalCreditField;
        
        private long userCreditField;
        
        private int discountField;
        
        private string imageField;
        
        public int Code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
            }
        }
        
        public string Description {
            get {
                return this.descriptionField;
            }
            set {
                this.descriptionField = value;
            }
        }
        
        public long TotalCredit {
            get {
                return this.totalCreditField;
            }
            set {
                this.totalCreditField = value;
            }
        }
        
        public long UserCredit {
            get {
                return this.userCreditField;
            }
            set {
                this.userCreditField = value;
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
        
        public string Image {
            get {
                return this.imageField;
            }
            set {
                this.imageField = value;
            }
        }
    }
}
