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
    public partial class Inventory {
        
        private int inventoryNoField;
        
        private string descriptionField;
        
        private string latinDescriptionField;
        
        public int InventoryNo {
            get {
                return this.inventoryNoField;
            }
            set {
                this.inventoryNoField = value;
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
    }
}
