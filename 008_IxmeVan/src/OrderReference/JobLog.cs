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
    public partial class JobLog {
        
        private int jLPKField;
        
        private int procIDField;
        
        private int clientIDField;
        
        private string procNameField;
        
        private string procDateField;
        
        private string procTimeField;
        
        private bool procManualField;
        
        private int procResultField;
        
        private string procMessageField;
        
        private string clientAddressField;
        
        private string clientDataBaseField;
        
        private string clientUserNameField;
        
        private bool isGroupField;
        
        public int JLPK {
            get {
                return this.jLPKField;
            }
            set {
                this.jLPKField = value;
            }
        }
        
        public int ProcID {
            get {
                return this.procIDField;
            }
            set {
                this.procIDField = value;
            }
        }
        
        public int ClientID {
            get {
                return this.clientIDField;
            }
            set {
                this.clientIDField = value;
            }
        }
        
        public string ProcName {
            get {
                return this.procNameField;
            }
            set {
                this.procNameField = value;
            }
        }
        
        public string ProcDate {
            get {
                return this.procDateField;
            }
            set {
                this.procDateField = value;
            }
        }
        
        public string ProcTime {
            get {
                return this.procTimeField;
            }
            set {
                this.procTimeField = value;
            }
        }
        
        public bool ProcManual {
            get {
                return this.procManualField;
            }
            set {
                this.procManualField = value;
            }
        }
        
        public int ProcResult {
            get {
                return this.procResultField;
            }
            set {
                this.procResultField = value;
            }
        }
        
        public string ProcMessage {
            get {
                return this.procMessageField;
            }
            set {
                this.procMessageField = value;
            }
        }
        
        public string ClientAddress {
            get {
                return this.clientAddressField;
            }
            set {
                this.clientAddressField = value;
            }
        }
        
        public string ClientDataBase {
            get {
                return this.clientDataBaseField;
            }
            set {
                this.clientDataBaseField = value;
            }
        }
        
        public string ClientUserName {
            get {
                return this.clientUserNameField;
            }
            set {
                this.clientUserNameField = value;
            }
        }
        
        public bool IsGroup {
            get {
                return this.isGroupField;
            }
            set {
                this.isGroupField = value;
            }
        }
    }
}
