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
    public partial class Good {
        
        private string goodNameFaField;
        
        private string goodNameEnField;
        
        private int servePlaceField;
        
        private int pocketPCGroupField;
        
        private int goodCodeField;
        
        private int mainLevelField;
        
        private int secondLevelField;
        
        private double sellPriceField;
        
        private double sellPrice2Field;
        
        private double sellPrice3Field;
        
        private int goodAmountField;
        
        private double discountField;
        
        private bool taxSaleField;
        
        private bool dutySaleField;
        
        private string differencesField;
        
        private double mojodiField;
        
        private double usedField;
        
        private bool mojodiControlField;
        
        private string chairStringField;
        
        private string imageField;
        
        private string nvcDescriptionField;
        
        private double sellPrice4Field;
        
        private double sellPrice5Field;
        
        private double sellPrice6Field;
        
        private int sellRateField;
        
        public string GoodNameFa {
            get {
                return this.goodNameFaField;
            }
            set {
                this.goodNameFaField = value;
            }
        }
        
        public string GoodNameEn {
            get {
                return this.goodNameEnField;
            }
            set {
                this.goodNameEnField = value;
            }
        }
        
        public int ServePlace {
            get {
                return this.servePlaceField;
            }
            set {
                this.servePlaceField = value;
            }
        }
        
        public int PocketPCGroup {
            get {
                return this.pocketPCGroupField;
            }
            set {
                this.pocketPCGroupField = value;
            }
        }
        
        public int GoodCode {
            get {
                return this.goodCodeField;
            }
            set {
                this.goodCodeField = value;
            }
        }
        
        public int MainLevel {
            get {
                return this.mainLevelField;
            }
            set {
                this.mainLevelField = value;
            }
        }
        
        public int SecondLevel {
            get {
                return this.secondLevelField;
            }
            set {
                this.secondLevelField = value;
            }
        }
        
        public double SellPrice {
            get {
                return this.sellPriceField;
            }
            set {
                this.sellPriceField = value;
            }
        }
        
        public double SellPrice2 {
            get {
                return this.sellPrice2Field;
            }
            set {
                this.sellPrice2Field = value;
            }
        }
        
        public double SellPrice3 {
            get {
                return this.sellPrice3Field;
            }
            set {
                this.sellPrice3Field = value;
            }
        }
        
        public int GoodAmount {
            get {
                return this.goodAmountField;
            }
            set {
                this.goodAmountField = value;
            }
        }
        
        public double Discount {
            get {
                return this.discountField;
            }
            set {
                this.discountField = value;
            }
        }
        
        public bool TaxSale {
            get {
                return this.taxSaleField;
            }
            set {
                this.taxSaleField = value;
            }
        }
        
        public bool DutySale {
            get {
                return this.dutySaleField;
            }
            set {
                this.dutySaleField = value;
            }
        }
        
        public string Differences {
            get {
                return this.differencesField;
            }
            set {
                this.differencesField = value;
            }
        }
        
        public double Mojodi {
            get {
                return this.mojodiField;
            }
            set {
                this.mojodiField = value;
            }
        }
        
        public double Used {
            get {
                return this.usedField;
            }
            set {
                this.usedField = value;
            }
        }
        
        public bool MojodiControl {
            get {
                return this.mojodiControlField;
            }
            set {
                this.mojodiControlField = value;
            }
        }
        
        public string ChairString {
            get {
                return this.chairStringField;
            }
            set {
                this.chairStringField = value;
            }
        }
        
        public string image {
            get {
                return this.imageField;
            }
            set {
                this.imageField = value;
            }
        }
        
        public string nvcDescription {
            get {
                return this.nvcDescriptionField;
            }
            set {
                this.nvcDescriptionField = value;
            }
        }
        
        public double SellPrice4 {
            get {
                return this.sellPrice4Field;
            }
            set {
                this.sellPrice4Field = value;
            }
        }
        
        public double SellPrice5 {
            get {
                return this.sellPrice5Field;
            }
            set {
                this.sellPrice5Field = value;
            }
        }
        
        public double SellPrice6 {
            get {
                return this.sellPrice6Field;
            }
            set {
                this.sellPrice6Field = value;
            }
        }
        
        public int SellRate {
            get {
                return this.sellRateField;
            }
            set {
                this.sellRateField = value;
            }
        }
    }
}
