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
    public partial class Partition {
        
        private int partitionIDField;
        
        private string descriptionField;
        
        private string latinDescriptionField;
        
        private int branchField;
        
        private int defaultServicePercentField;
        
        private int reserveServiceRateField;
        
        private int intOverTimeRateField;
        
        public int PartitionID {
            get {
                return this.partitionIDField;
            }
            set {
                this.partitionIDField = value;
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
        
        public string LatinDescription {
            get {
                return this.latinDescriptionField;
            }
            set {
                this.latinDescriptionField = value;
            }
        }
        
        public int Branch {
            get {
                return this.branchField;
            }
            set {
                this.branchField = value;
            }
        }
        
        public int DefaultServicePercent {
            get {
                return this.defaultServicePercentField;
            }
            set {
                this.defaultServicePercentField = value;
            }
        }
        
        public int ReserveServiceRate {
            get {
                return this.reserveServiceRateField;
            }
            set {
                this.reserveServiceRateField = value;
            }
        }
        
        public int intOverTimeRate {
            get {
                return this.intOverTimeRateField;
            }
            set {
                this.intOverTimeRateField = value;
            }
        }
    }
}
