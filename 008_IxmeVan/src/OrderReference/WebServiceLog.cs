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
    public partial class WebServiceLog {
        
        private int wSPKField;
        
        private string clientIPField;
        
        private string objectNameField;
        
        private string wSTimeField;
        
        private string wSDateField;
        
        private string errorMessageField;
        
        public int WSPK {
            get {
                return this.wSPKField;
            }
            set {
                this.wSPKField = value;
            }
        }
        
        public string ClientIP {
            get {
                return this.clientIPField;
            }
            set {
                this.clientIPField = value;
            }
        }
        
        public string ObjectName {
            get {
                return this.objectNameField;
            }
            set {
                this.objectNameField = value;
            }
        }
        
        public string WSTime {
            get {
                return this.wSTimeField;
            }
            set {
                this.wSTimeField = value;
            }
        }
        
        public string WSDate {
            get {
                return this.wSDateField;
            }
            set {
                this.wSDateField = value;
            }
        }
        
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
    }
}
