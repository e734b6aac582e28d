namespace IxmeVan.OrderReference
{
    // The rest of InvoiceInfoV2: the members ClsOrder.AddNewFactor fills.
    public partial class InvoiceInfoV2 {
        public int Container { get; set; }
        public int Department { get; set; }
        public int Distribution { get; set; }
        public double FactorDisc { get; set; }
        public double FactorExtraDisc { get; set; }
        public int FactorType { get; set; }
        public bool IsCashFactor { get; set; }
        public int ObjectCode { get; set; }
        public int PersonCode { get; set; }
        public double PrevBalance { get; set; }
        public double PrevPayment { get; set; }
        public string SrvInf { get; set; }
        public string GoodsStr { get; set; }
        public bool FromPocketPC { get; set; }
        public int StationCode { get; set; }
        public string SrvType { get; set; }
        public double VisitorExtraDisc { get; set; }
        public string VisitorInfInfo { get; set; }
        public string obj_code2 { get; set; }
        public int str_table { get; set; }
    }
}
