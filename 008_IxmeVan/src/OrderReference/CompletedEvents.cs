namespace IxmeVan.OrderReference {
    // The completion delegates and event arguments that the HeaderService members name (they
    // belong at the end of the generated proxy). An operation whose arguments class no member
    // names hands on plain AsyncCompletedEventArgs.

    public delegate void AddNewInvoiceCompletedEventHandler(object sender, AddNewInvoiceCompletedEventArgs e);
    public delegate void AddNewInvoiceV2CompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void AddNewInvoice_CreditCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void AddNewInvoice_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void BalanceFactorsCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void BalanceInvoiceCompletedEventHandler(object sender, BalanceInvoiceCompletedEventArgs e);
    public delegate void BalanceInvoice_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void CheckCustomerCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void CheckCustomerViaCodeCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void CheckCustomerViaRFIDCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void CheckCustomerViaRoomNoCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void CheckPersonViaCodeCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void CheckRoomViaCustomerCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void EmptyTableCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetALLDifferenceCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetAllBranchCompletedEventHandler(object sender, GetAllBranchCompletedEventArgs e);
    public delegate void GetAllEditInvoicesListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetAllInvoicesListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetAllPartitionCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetAllPaykInvoicesListCompletedEventHandler(object sender, GetAllPaykInvoicesListCompletedEventArgs e);
    public delegate void GetAllPersonCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetAllPeykCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetAllPocketPCGroupCompletedEventHandler(object sender, GetAllPocketPCGroupCompletedEventArgs e);
    public delegate void GetAllSellPriceCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetAllServePlaceCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetAllServePlaceKioskCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetAllStationCompletedEventHandler(object sender, GetAllStationCompletedEventArgs e);
    public delegate void GetAllTableInvoicesListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetAllUserCompletedEventHandler(object sender, GetAllUserCompletedEventArgs e);
    public delegate void GetCashInvoicesListCompletedEventHandler(object sender, GetCashInvoicesListCompletedEventArgs e);
    public delegate void GetCurrentAccountYearCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetCurrentBranchCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetCurrentDateCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetCustomerCreditDebitCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetCustomerImageCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetCustomerWorkTypeViaCodeCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetDataBaseListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetDutyTaxServiceDefault_ShopCompletedEventHandler(object sender, GetDutyTaxServiceDefault_ShopCompletedEventArgs e);
    public delegate void GetEditedFactorsPriceCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetFactorDetailCompletedEventHandler(object sender, GetFactorDetailCompletedEventArgs e);
    public delegate void GetFactorHistoryDetailCompletedEventHandler(object sender, GetFactorHistoryDetailCompletedEventArgs e);
    public delegate void GetFactorNo_TempNoCompletedEventHandler(object sender, GetFactorNo_TempNoCompletedEventArgs e);
    public delegate void GetFactorNo_TempNo_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetFactorPeymentDetailCompletedEventHandler(object sender, GetFactorPeymentDetailCompletedEventArgs e);
    public delegate void GetFactorStatusViaSerialCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetFirstValidServePlaceCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetFormAccessCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetFormAccess_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetGoodDifferenceCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetGoodsListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetGoodsList_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetImageGoodsListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetIntermediateGoodsMojodiCompletedEventHandler(object sender, GetIntermediateGoodsMojodiCompletedEventArgs e);
    public delegate void GetIntermediateGoodsMojodiListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetInventoriesListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetInventoriesList_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetInventoryGoodCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetInventoryGood_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetInvoiceCompletedEventHandler(object sender, GetInvoiceCompletedEventArgs e);
    public delegate void GetInvoiceDetailCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetInvoiceDetail_ShopCompletedEventHandler(object sender, GetInvoiceDetail_ShopCompletedEventArgs e);
    public delegate void GetInvoice_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetInvoicesListCompletedEventHandler(object sender, GetInvoicesListCompletedEventArgs e);
    public delegate void GetInvoicesListHotelCompletedEventHandler(object sender, GetInvoicesListHotelCompletedEventArgs e);
    public delegate void GetInvoicesList_ShopCompletedEventHandler(object sender, GetInvoicesList_ShopCompletedEventArgs e);
    public delegate void GetJobLogListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetLargeImageGoodsListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetManagerInformationCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetMiladiDateCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetNotEmptyTablesCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetOrgLogoCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetOrgNameCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetOrgPicCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetOrgRightPicCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetPartitionViaStationCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetPerInfoCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetPerInfo_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetPreviousFactorDetailCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetPreviousFactorsListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetPrintInfoCompletedEventHandler(object sender, GetPrintInfoCompletedEventArgs e);
    public delegate void GetRefferedFactorsListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetReportTablesCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetRoundPriceCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetServePlaceCaptionCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetServerStationIPCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetStationCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetStationGeneralCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetStation_ShopCompletedEventHandler(object sender, GetStation_ShopCompletedEventArgs e);
    public delegate void GetTableStatusCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetTableStatusViaSerialCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetTablesInfoListCompletedEventHandler(object sender, GetTablesInfoListCompletedEventArgs e);
    public delegate void GetTablesListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetTaxDutyCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetTaxDutyDefaultCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetUserHistoryListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetValidServePlaceCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void GetWebServiceLogListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void Get_FinishedGoods_AddModeCompletedEventHandler(object sender, Get_FinishedGoods_AddModeCompletedEventArgs e);
    public delegate void Get_FinishedGoods_AddMode_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void Get_FinishedGoods_EditModeCompletedEventHandler(object sender, Get_FinishedGoods_EditModeCompletedEventArgs e);
    public delegate void Get_FinishedGoods_EditMode_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void InsertHistory_BatchCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void InsertPrintHistoryCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void InsertUserHistoryCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void InsertUserHistory_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void ReturnInvoiceCompletedEventHandler(object sender, ReturnInvoiceCompletedEventArgs e);
    public delegate void ReturnInvoice_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void SendPrintCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void SendPrint_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void SetCurrentDataBaseCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void UpdateInvoiceCompletedEventHandler(object sender, UpdateInvoiceCompletedEventArgs e);
    public delegate void UpdateInvoice_CreditCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void UpdateInvoice_ShopCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void UpdateTableCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void checkCustomerCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void emptyTableCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void getAllServePlaceCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void getFirstValidServePlaceCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void getGoodsListCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void getInventoryGoodCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void getServePlaceCaptionCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
    public delegate void getValidServePlaceCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);

    public partial class AddNewInvoiceCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal AddNewInvoiceCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public int Result { get { this.RaiseExceptionIfNecessary(); return ((int)(this.results[0])); } }
    }

    public partial class BalanceInvoiceCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal BalanceInvoiceCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public bool Result { get { this.RaiseExceptionIfNecessary(); return ((bool)(this.results[0])); } }
    }

    public partial class GetAllBranchCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetAllBranchCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public Branch[] Result { get { this.RaiseExceptionIfNecessary(); return ((Branch[])(this.results[0])); } }
    }

    public partial class GetAllPaykInvoicesListCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetAllPaykInvoicesListCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public FactorPeykInfo[] Result { get { this.RaiseExceptionIfNecessary(); return ((FactorPeykInfo[])(this.results[0])); } }
    }

    public partial class GetAllPocketPCGroupCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetAllPocketPCGroupCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public PocketPCGroups[] Result { get { this.RaiseExceptionIfNecessary(); return ((PocketPCGroups[])(this.results[0])); } }
    }

    public partial class GetAllStationCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetAllStationCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public Station[] Result { get { this.RaiseExceptionIfNecessary(); return ((Station[])(this.results[0])); } }
    }

    public partial class GetAllUserCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetAllUserCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public User[] Result { get { this.RaiseExceptionIfNecessary(); return ((User[])(this.results[0])); } }
    }

    public partial class GetCashInvoicesListCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetCashInvoicesListCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public FactorInfo[] Result { get { this.RaiseExceptionIfNecessary(); return ((FactorInfo[])(this.results[0])); } }
    }

    public partial class GetDutyTaxServiceDefault_ShopCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetDutyTaxServiceDefault_ShopCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public TaxDutyServiceDefault Result { get { this.RaiseExceptionIfNecessary(); return ((TaxDutyServiceDefault)(this.results[0])); } }
    }

    public partial class GetFactorDetailCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetFactorDetailCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public Good[] Result { get { this.RaiseExceptionIfNecessary(); return ((Good[])(this.results[0])); } }
    }

    public partial class GetFactorHistoryDetailCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetFactorHistoryDetailCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public FactorHistoryInfo[] Result { get { this.RaiseExceptionIfNecessary(); return ((FactorHistoryInfo[])(this.results[0])); } }
    }

    public partial class GetFactorNo_TempNoCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetFactorNo_TempNoCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public long Result { get { this.RaiseExceptionIfNecessary(); return ((long)(this.results[0])); } }
        public long FichNo { get { this.RaiseExceptionIfNecessary(); return ((long)(this.results[1])); } }
        public int FichTempNo { get { this.RaiseExceptionIfNecessary(); return ((int)(this.results[2])); } }
    }

    public partial class GetFactorPeymentDetailCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetFactorPeymentDetailCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public FactorPaymentInfo[] Result { get { this.RaiseExceptionIfNecessary(); return ((FactorPaymentInfo[])(this.results[0])); } }
    }

    public partial class GetIntermediateGoodsMojodiCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetIntermediateGoodsMojodiCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public double Result { get { this.RaiseExceptionIfNecessary(); return ((double)(this.results[0])); } }
    }

    public partial class GetInvoiceCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetInvoiceCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public Invoice Result { get { this.RaiseExceptionIfNecessary(); return ((Invoice)(this.results[0])); } }
    }

    public partial class GetInvoiceDetail_ShopCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetInvoiceDetail_ShopCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public Good[] Result { get { this.RaiseExceptionIfNecessary(); return ((Good[])(this.results[0])); } }
    }

    public partial class GetInvoicesListCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetInvoicesListCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public InvoiceInfo[] Result { get { this.RaiseExceptionIfNecessary(); return ((InvoiceInfo[])(this.results[0])); } }
    }

    public partial class GetInvoicesListHotelCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetInvoicesListHotelCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public InvoiceInfo[] Result { get { this.RaiseExceptionIfNecessary(); return ((InvoiceInfo[])(this.results[0])); } }
    }

    public partial class GetInvoicesList_ShopCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetInvoicesList_ShopCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public InvoiceInfo[] Result { get { this.RaiseExceptionIfNecessary(); return ((InvoiceInfo[])(this.results[0])); } }
    }

    public partial class GetPrintInfoCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetPrintInfoCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public InvoicePrintInfo Result { get { this.RaiseExceptionIfNecessary(); return ((InvoicePrintInfo)(this.results[0])); } }
    }

    public partial class GetStation_ShopCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetStation_ShopCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public Station Result { get { this.RaiseExceptionIfNecessary(); return ((Station)(this.results[0])); } }
    }

    public partial class GetTablesInfoListCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal GetTablesInfoListCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public TableInfo[] Result { get { this.RaiseExceptionIfNecessary(); return ((TableInfo[])(this.results[0])); } }
    }

    public partial class Get_FinishedGoods_AddModeCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal Get_FinishedGoods_AddModeCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public Good[] Result { get { this.RaiseExceptionIfNecessary(); return ((Good[])(this.results[0])); } }
    }

    public partial class Get_FinishedGoods_EditModeCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal Get_FinishedGoods_EditModeCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public Good[] Result { get { this.RaiseExceptionIfNecessary(); return ((Good[])(this.results[0])); } }
    }

    public partial class ReturnInvoiceCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal ReturnInvoiceCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public bool Result { get { this.RaiseExceptionIfNecessary(); return ((bool)(this.results[0])); } }
    }

    public partial class UpdateInvoiceCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        internal UpdateInvoiceCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : base(exception, cancelled, userState) { this.results = results; }
        public int Result { get { this.RaiseExceptionIfNecessary(); return ((int)(this.results[0])); } }
    }
}
