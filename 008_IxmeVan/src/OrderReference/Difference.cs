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
    public partial class Difference {
        
        private string differenceNameField;
        
        private int differenceCostField;
        
        private int differenceCodeField;
        
        public string DifferenceName {
            get {
                return this.differenceNameField;
            }
            set {
                this.differenceNameField = value;
            }
        }
        
        public int DifferenceCost {
            get {
                return this.differenceCostField;
            }
            set {
                this.differenceCostField = value;
            }
        }
        
        public int DifferenceCode {
            get {
                return this.differenceCodeField;
            }
            set {
                this.differenceCodeField = value;
            }
        }
    }
}
