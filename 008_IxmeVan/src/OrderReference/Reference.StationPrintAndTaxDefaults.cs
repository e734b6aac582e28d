namespace IxmeVan.OrderReference {
    // Data classes of the HeaderService operations that the proxy names and no file holds, with the
    // members their callers use.

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public partial class Station {
        public int StationNo { get; set; }
        public int ObjCode { get; set; }
        public string ComputerName { get; set; }
        public string IPAddress { get; set; }
        public bool IsLightWay { get; set; }
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public partial class PrintInfo {
        public int ObjCode { get; set; }
        public int IGroup { get; set; }
        public int Container { get; set; }
        public long InvoiceNoShow { get; set; }
        public int Printer { get; set; }
        public int Structure { get; set; }
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public partial class TaxDutyServiceDefault {
        public double DutyPercent { get; set; }
    }
}
