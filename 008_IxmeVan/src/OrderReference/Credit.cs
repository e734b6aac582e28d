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
    public partial class Credit {
        
        private long creditValueField;
        
        private long cashValueField;
        
        private long specialCreditValueField;
        
        private int creditTypeField;
        
        public long CreditValue {
            get {
                return this.creditValueField;
            }
            set {
                this.creditValueField = value;
            }
        }
        
        public long CashValue {
            get {
                return this.cashValueField;
            }
            set {
                this.cashValueField = value;
            }
        }
        
        public long SpecialCreditValue {
            get {
                return this.specialCreditValueField;
            }
            set {
                this.specialCreditValueField = value;
            }
        }
        
        public int CreditType {
            get {
                return this.creditTypeField;
            }
            set {
                this.creditTypeField = value;
            }
        }
    }
}
