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
    public partial class Table {
        
        private int tableNoField;
        
        private string tableNameField;
        
        private int garsoonNoField;
        
        private long invoiceNoField;
        
        private long serialNoField;
        
        private int partitionIDField;
        
        public int TableNo {
            get {
                return this.tableNoField;
            }
            set {
                this.tableNoField = value;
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
        
        public int GarsoonNo {
            get {
                return this.garsoonNoField;
            }
            set {
                this.garsoonNoField = value;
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
        
        public long SerialNo {
            get {
                return this.serialNoField;
            }
            set {
                this.serialNoField = value;
            }
        }
        
        public int PartitionID {
            get {
                return this.partitionIDField;
            }
            set {
                this.partitionIDField = value;
            }
        }
    }
}
