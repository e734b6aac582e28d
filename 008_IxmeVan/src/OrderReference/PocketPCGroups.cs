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
    public partial class PocketPCGroups {
        
        private string groupName_EnField;
        
        private string groupName_FaField;
        
        private int groupNoField;
        
        private int langField;
        
        public string GroupName_En {
            get {
                return this.groupName_EnField;
            }
            set {
                this.groupName_EnField = value;
            }
        }
        
        public string GroupName_Fa {
            get {
                return this.groupName_FaField;
            }
            set {
                this.groupName_FaField = value;
            }
        }
        
        public int GroupNo {
            get {
                return this.groupNoField;
            }
            set {
                this.groupNoField = value;
            }
        }
        
        public int Lang {
            get {
                return this.langField;
            }
            set {
                this.langField = value;
            }
        }
    }
}
