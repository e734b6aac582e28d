namespace IxmeVan.OrderReference {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="HeaderServiceSoap", Namespace="http://tempuri.org/")]
    public partial class HeaderService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback GetInvoicesList_ShopOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetStation_ShopOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetDutyTaxServiceDefault_ShopOperationCompleted;
        
        private System.Threading.SendOrPostCallback InsertUserHistory_ShopOperationCompleted;
        
        private System.Threading.SendOrPostCallback returnInvoiceShopCallback;
        
        private System.Threading.SendOrPostCallback sendPrintShopCallback;
        
        private System.Threading.SendOrPostCallback updateInvoiceShopCallback;
        
        private System.Threading.SendOrPostCallback getInventoryGoodShopCallback;
        
        private System.Threading.SendOrPostCallback balanceInvoiceShopCallback;
        
        private System.Threading.SendOrPostCallback getFormAccessShopCallback;
        
        private System.Threading.SendOrPostCallback getInventoriesListShopCallback;
        
        private System.Threading.SendOrPostCallback getJobLogListOperationCallback;
        
        private System.Threading.SendOrPostCallback getWebServiceLogListOperationCallback;
        
        private System.Threading.SendOrPostCallback getAllPartitionOperationCallback;
        
        private System.Threading.SendOrPostCallback addNewInvoiceCreditOperationCallback;
        
        private System.Threading.SendOrPostCallback updateInvoiceCreditOperationCallback;
        
        private System.Threading.SendOrPostCallback getInventoriesListOperationCallback;
        
        private System.Threading.SendOrPostCallback getIntermediateGoodsOperationCallback;
        
        private System.Threading.SendOrPostCallback getFactorStatusOperationCallback;
        
        private System.Threading.SendOrPostCallback getCustomerCreditDebitOperationCallback;
        
        private System.Threading.SendOrPostCallback getOrgLogoOperationCallback;
        
        private System.Threading.SendOrPostCallback getCustomerImageOperationCallback;
        
        private System.Threading.SendOrPostCallback getAllSellPriceOperationCallback;
        
        private System.Threading.SendOrPostCallback checkCustomerViaRfidOperationCallback;
        
        private System.Threading.SendOrPostCallback getCustomerWorkTypeViaCodeOperationCallback;
        
        private System.Threading.SendOrPostCallback getStationGeneralOperationCallback;
        
        private System.Threading.SendOrPostCallback getServerStationIpOperationCallback;
        
        private System.Threading.SendOrPostCallback getLargeImageGoodsListCallback;
        
        private System.Threading.SendOrPostCallback addNewInvoiceV2Callback;
        
        private System.Threading.SendOrPostCallback getALLDifferenceCallback;
        
        private System.Threading.SendOrPostCallback getAllServePlaceKioskCallback;
        
        private System.Threading.SendOrPostCallback getTablesListCallback;
        
        private System.Threading.SendOrPostCallback getTableStatusCallback;
        
        private System.Threading.SendOrPostCallback getTableStatusViaSerialCallback;
        
        private System.Threading.SendOrPostCallback updateTableCallback;
        
        private System.Threading.SendOrPostCallback emptyTableOperationCallback;
        
        private System.Threading.SendOrPostCallback getValidServePlaceOperationCallback;
        
        private System.Threading.SendOrPostCallback getServePlaceCaptionOperationCallback;
        
        private System.Threading.SendOrPostCallback getFirstValidServePlaceOperationCallback;
        
        private System.Threading.SendOrPostCallback getAllServePlaceOperationCallback;
        
        private System.Threading.SendOrPostCallback checkCustomerOperationCallback;
        
        private System.Threading.SendOrPostCallback getGoodsListOperationCallback;
        
        private System.Threading.SendOrPostCallback getInventoryGoodOperationCallback;
        
        private System.Threading.SendOrPostCallback getIntermediateGoodsMojodiOperationCallback;
        
        private System.Threading.SendOrPostCallback getAllPocketPCGroupOperationCallback;
        
        private System.Threading.SendOrPostCallback getTablesInfoListOperationCallback;
        
        private System.Threading.SendOrPostCallback addNewInvoiceOperationCallback;
        
        private System.Threading.SendOrPostCallback updateInvoiceOperationCallback;
        
        private System.Threading.SendOrPostCallback getFactorNoTempNoOperationCallback;
        
        private System.Threading.SendOrPostCallback getInvoicesListOperationCallback;
        
        private System.Threading.SendOrPostCallback getInvoicesListHotelOperationCallback;
        
        private System.Threading.SendOrPostCallback balanceInvoiceCallback;
        
        private System.Threading.SendOrPostCallback returnInvoiceCallback;
        
        private System.Threading.SendOrPostCallback getInvoiceCallback;
        
        private System.Threading.SendOrPostCallback getFinishedGoodsAddModeCallback;
        
        private System.Threading.SendOrPostCallback getFinishedGoodsEditModeCallback;
        
        private System.Threading.SendOrPostCallback balanceFactorsCallback;
        
        private System.Threading.SendOrPostCallback insertHistoryBatchCallback;
        
        private System.Threading.SendOrPostCallback getPrintInfoCallback;
        
        private System.Threading.SendOrPostCallback insertPrintHistoryOperationCompleted;
        
        private System.Threading.SendOrPostCallback sendPrintOperationCompleted;
        
        private System.Threading.SendOrPostCallback getRoundPriceOperationCompleted;
        
        private System.Threading.SendOrPostCallback getTaxDutyOperationCompleted;
        
        private System.Threading.SendOrPostCallback getInvoiceDetailOperationCompleted;
        
        private System.Threading.SendOrPostCallback getGoodDifferenceOperationCompleted;
        
        private System.Threading.SendOrPostCallback getPerInfoOperationCompleted;
        
        private System.Threading.SendOrPostCallback getCurrentAccountYearOperationCompleted;
        
        private System.Threading.SendOrPostCallback getCurrentDateOperationCompleted;
        
        private System.Threading.SendOrPostCallback getCurrentBranchOperationCompleted;
        
        private System.Threading.SendOrPostCallback getStationOperationCompleted;
        
        private System.Threading.SendOrPostCallback getFormAccessOperationCompleted;
        
        private System.Threading.SendOrPostCallback getTaxDutyDefaultOperationCompleted;
        
        private System.Threading.SendOrPostCallback getAllInvoicesListOperationCompleted;
        
        private System.Threading.SendOrPostCallback getAllTableInvoicesListOperationCompleted;
        
        private System.Threading.SendOrPostCallback getAllPaykInvoicesListCallback;
        
        private System.Threading.SendOrPostCallback getFactorDetailCallback;
        
        private System.Threading.SendOrPostCallback getFactorPeymentDetailCallback;
        
        private System.Threading.SendOrPostCallback getFactorHistoryDetailCallback;
        
        private System.Threading.SendOrPostCallback getCashInvoicesListCallback;
        
        private System.Threading.SendOrPostCallback getAllUserCallback;
        
        private System.Threading.SendOrPostCallback getAllBranchCallback;
        
        private System.Threading.SendOrPostCallback getAllStationCallback;
        
        private System.Threading.SendOrPostCallback getPreviousFactorsListCallback;
        
        private System.Threading.SendOrPostCallback getAllEditInvoicesListCallback;
        
        private System.Threading.SendOrPostCallback getPreviousFactorDetailCallback;
        
        private System.Threading.SendOrPostCallback getEditedFactorsPriceCallback;
        
        private System.Threading.SendOrPostCallback checkCustomerViaCodeCallback;
        
        private System.Threading.SendOrPostCallback getAllPeykCallback;
        
        private System.Threading.SendOrPostCallback checkCustomerViaRoomNoCallback;
        
        private System.Threading.SendOrPostCallback getAllPersonCallback;
        
        private System.Threading.SendOrPostCallback CheckPersonViaCodeOperationCompleted;
        
        private System.Threading.SendOrPostCallback CheckRoomViaCustomerOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetManagerInformationOperationCompleted;
        
        private System.Threading.SendOrPostCallback InsertUserHistoryOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetUserHistoryListOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetRefferedFactorsListOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetMiladiDateOperationCompleted;
        
        private System.Threading.SendOrPostCallback getOrgNameDelegate;
        
        private System.Threading.SendOrPostCallback getOrgPicDelegate;
        
        private System.Threading.SendOrPostCallback getImageGoodsListDelegate;
        
        private System.Threading.SendOrPostCallback getPartitionViaStationDelegate;
        
        private System.Threading.SendOrPostCallback getOrgRightPicDelegate;
        
        private System.Threading.SendOrPostCallback getNotEmptyTablesDelegate;
        
        private System.Threading.SendOrPostCallback getReportTablesDelegate;
        
        private System.Threading.SendOrPostCallback getDataBaseListDelegate;
        
        private System.Threading.SendOrPostCallback setCurrentDataBaseDelegate;
        
        private System.Threading.SendOrPostCallback getPerInfoShopCallback;
        
        private System.Threading.SendOrPostCallback addNewInvoiceShopCallback;
        
        private System.Threading.SendOrPostCallback getFinishedGoodsAddModeShopCallback;
        
        private System.Threading.SendOrPostCallback getFinishedGoodsEditModeShopCallback;
        
        private System.Threading.SendOrPostCallback getFactorNoTempNoShopCallback;
        
        private System.Threading.SendOrPostCallback getGoodsListShopCallback;
        
        private System.Threading.SendOrPostCallback getInvoiceShopCallback;
        
        private System.Threading.SendOrPostCallback getInvoiceDetailShopCallback;
        
        private bool useDefaultCredentialsSetExplicitly;

        private GetInvoicesList_ShopCompletedEventHandler getInvoicesListShopCompletedHandler;

        private GetStation_ShopCompletedEventHandler getStationShopCompletedHandler;

        private GetDutyTaxServiceDefault_ShopCompletedEventHandler getDutyTaxServiceDefaultShopCompletedHandler;

        private InsertUserHistory_ShopCompletedEventHandler insertUserHistoryShopCompleted;

        private ReturnInvoice_ShopCompletedEventHandler returnInvoiceShopCompleted;

        private SendPrint_ShopCompletedEventHandler sendPrintShopCompleted;

        private UpdateInvoice_ShopCompletedEventHandler updateInvoiceShopCompleted;

        private GetInventoryGood_ShopCompletedEventHandler getInventoryGoodShopCompleted;

        private BalanceInvoice_ShopCompletedEventHandler balanceInvoiceShopCompleted;

        private GetFormAccess_ShopCompletedEventHandler getFormAccessShopCompleted;

        private GetInventoriesList_ShopCompletedEventHandler getInventoriesListShopCompleted;

        private GetJobLogListCompletedEventHandler getJobLogListCompletedHandler;

        private GetWebServiceLogListCompletedEventHandler getWebServiceLogListCompletedHandler;

        private GetAllPartitionCompletedEventHandler getAllPartitionCompletedHandler;

        private AddNewInvoice_CreditCompletedEventHandler addNewInvoiceCreditCompletedHandler;

        private UpdateInvoice_CreditCompletedEventHandler updateInvoiceCreditCompletedHandler;

        private GetInventoriesListCompletedEventHandler getInventoriesListCompletedHandler;

        private GetIntermediateGoodsMojodiListCompletedEventHandler getIntermediateGoodsCompletedHandler;

        private GetFactorStatusViaSerialCompletedEventHandler getFactorStatusCompletedHandler;

        private GetCustomerCreditDebitCompletedEventHandler getCustomerCreditDebitCompleted;

        private GetOrgLogoCompletedEventHandler getOrgLogoCompleted;

        private GetCustomerImageCompletedEventHandler getCustomerImageCompleted;

        private GetAllSellPriceCompletedEventHandler getAllSellPriceCompleted;

        private CheckCustomerViaRFIDCompletedEventHandler checkCustomerViaRFIDCompletedHandler;

        private GetCustomerWorkTypeViaCodeCompletedEventHandler getCustomerWorkTypeViaCodeCompleted;

        private GetStationGeneralCompletedEventHandler getStationGeneralCompleted;

        private GetServerStationIPCompletedEventHandler getServerStationIPCompletedHandler;

        private GetLargeImageGoodsListCompletedEventHandler getLargeImageGoodsListCompletedHandler;

        private AddNewInvoiceV2CompletedEventHandler addNewInvoiceV2CompletedHandler;

        private GetALLDifferenceCompletedEventHandler getALLDifferenceCompletedHandler;

        private GetAllServePlaceKioskCompletedEventHandler getAllServePlaceKioskCompletedHandler;

        private GetTablesListCompletedEventHandler getTablesListCompletedHandler;

        private GetTableStatusCompletedEventHandler getTableStatusCompletedHandler;

        private GetTableStatusViaSerialCompletedEventHandler getTableStatusViaSerialCompletedHandler;

        private UpdateTableCompletedEventHandler updateTableCompletedHandler;

        private EmptyTableCompletedEventHandler emptyTableCompletedEventHandler;

        private GetValidServePlaceCompletedEventHandler getValidServePlaceCompletedEventHandler;

        private GetServePlaceCaptionCompletedEventHandler getServePlaceCaptionCompletedEventHandler;

        private GetFirstValidServePlaceCompletedEventHandler getFirstValidServePlaceCompletedEventHandler;

        private GetAllServePlaceCompletedEventHandler getAllServePlaceCompletedEventHandler;

        private CheckCustomerCompletedEventHandler checkCustomerCompletedEventHandler;

        private GetGoodsListCompletedEventHandler getGoodsListCompletedEventHandler;

        private GetInventoryGoodCompletedEventHandler getInventoryGoodCompletedEventHandler;

        private GetIntermediateGoodsMojodiCompletedEventHandler getIntermediateGoodsMojodiCompleted;

        private GetAllPocketPCGroupCompletedEventHandler getAllPocketPCGroupCompleted;

        private GetTablesInfoListCompletedEventHandler getTablesInfoListCompleted;

        private AddNewInvoiceCompletedEventHandler addNewInvoiceCompleted;

        private UpdateInvoiceCompletedEventHandler updateInvoiceCompleted;

        private GetFactorNo_TempNoCompletedEventHandler getFactorNoTempNoCompleted;

        private GetInvoicesListCompletedEventHandler getInvoicesListCompleted;

        private GetInvoicesListHotelCompletedEventHandler getInvoicesListHotelCompleted;

        private BalanceInvoiceCompletedEventHandler balanceInvoiceCompleted;

        private ReturnInvoiceCompletedEventHandler returnInvoiceCompleted;

        private GetInvoiceCompletedEventHandler getInvoiceCompleted;

        private Get_FinishedGoods_AddModeCompletedEventHandler getFinishedGoodsAddModeCompleted;

        private Get_FinishedGoods_EditModeCompletedEventHandler getFinishedGoodsEditModeCompleted;

        private BalanceFactorsCompletedEventHandler balanceFactorsCompleted;

        private InsertHistory_BatchCompletedEventHandler insertHistoryBatchCompleted;

        private GetPrintInfoCompletedEventHandler getPrintInfoCompleted;

        private InsertPrintHistoryCompletedEventHandler insertPrintHistoryCompleted;

        private SendPrintCompletedEventHandler sendPrintCompleted;

        private GetRoundPriceCompletedEventHandler getRoundPriceCompleted;

        private GetTaxDutyCompletedEventHandler getTaxDutyCompleted;

        private GetInvoiceDetailCompletedEventHandler getInvoiceDetailCompleted;

        private GetGoodDifferenceCompletedEventHandler getGoodDifferenceCompleted;

        private GetPerInfoCompletedEventHandler getPerInfoCompleted;

        private GetCurrentAccountYearCompletedEventHandler getCurrentAccountYearCompleted;

        private GetCurrentDateCompletedEventHandler getCurrentDateCompleted;

        private GetCurrentBranchCompletedEventHandler getCurrentBranchCompleted;

        private GetStationCompletedEventHandler getStationCompleted;

        private GetFormAccessCompletedEventHandler getFormAccessCompleted;

        private GetTaxDutyDefaultCompletedEventHandler getTaxDutyDefaultCompleted;

        private GetAllInvoicesListCompletedEventHandler getAllInvoicesListCompleted;

        private GetAllTableInvoicesListCompletedEventHandler getAllTableInvoicesListCompleted;

        private GetAllPaykInvoicesListCompletedEventHandler getAllPaykInvoicesListCompleted;

        private GetFactorDetailCompletedEventHandler getFactorDetailCompleted;

        private GetFactorPeymentDetailCompletedEventHandler getFactorPeymentDetailCompleted;

        private GetFactorHistoryDetailCompletedEventHandler getFactorHistoryDetailCompleted;

        private GetCashInvoicesListCompletedEventHandler getCashInvoicesListCompleted;

        private GetAllUserCompletedEventHandler getAllUserCompleted;

        private GetAllBranchCompletedEventHandler getAllBranchCompleted;

        private GetAllStationCompletedEventHandler getAllStationCompleted;

        private GetPreviousFactorsListCompletedEventHandler getPreviousFactorsListCompletedHandler;

        private GetAllEditInvoicesListCompletedEventHandler getAllEditInvoicesListCompletedHandler;

        private GetPreviousFactorDetailCompletedEventHandler getPreviousFactorDetailCompletedHandler;

        private GetEditedFactorsPriceCompletedEventHandler getEditedFactorsPriceCompletedHandler;

        private CheckCustomerViaCodeCompletedEventHandler checkCustomerViaCodeCompletedHandler;

        private GetAllPeykCompletedEventHandler getAllPeykCompletedHandler;

        private CheckCustomerViaRoomNoCompletedEventHandler checkCustomerViaRoomNoCompletedHandler;

        private GetAllPersonCompletedEventHandler GetAllPersonCompleted2;

        private CheckPersonViaCodeCompletedEventHandler CheckPersonViaCodeCompleted2;

        private CheckRoomViaCustomerCompletedEventHandler CheckRoomViaCustomerCompleted2;

        private GetManagerInformationCompletedEventHandler GetManagerInformationCompleted2;

        private InsertUserHistoryCompletedEventHandler InsertUserHistoryCompleted2;

        private GetUserHistoryListCompletedEventHandler GetUserHistoryListCompleted2;

        private GetRefferedFactorsListCompletedEventHandler GetRefferedFactorsListCompleted2;

        private GetMiladiDateCompletedEventHandler GetMiladiDateCompleted2;

        private GetOrgNameCompletedEventHandler getOrgNameCompletedHandler;

        private GetOrgPicCompletedEventHandler getOrgPicCompletedHandler;

        private GetImageGoodsListCompletedEventHandler getImageGoodsListCompletedHandler;

        private GetPartitionViaStationCompletedEventHandler getPartitionViaStationCompletedHandler;

        private GetOrgRightPicCompletedEventHandler getOrgRightPicCompletedHandler;

        private GetNotEmptyTablesCompletedEventHandler getNotEmptyTablesCompletedHandler;

        private GetReportTablesCompletedEventHandler getReportTablesCompletedHandler;

        private GetDataBaseListCompletedEventHandler getDataBaseListCompletedHandler;

        private SetCurrentDataBaseCompletedEventHandler setCurrentDataBaseCompletedHandler;

        private GetPerInfo_ShopCompletedEventHandler getPerInfoShopCompletedHandler;

        private AddNewInvoice_ShopCompletedEventHandler addNewInvoiceShopCompletedHandler;

        private Get_FinishedGoods_AddMode_ShopCompletedEventHandler getFinishedGoodsAddModeShopCompletedHandler;

        private Get_FinishedGoods_EditMode_ShopCompletedEventHandler getFinishedGoodsEditModeShopCompletedHandler;

        private GetFactorNo_TempNo_ShopCompletedEventHandler getFactorNoTempNoShopCompletedHandler;

        private GetGoodsList_ShopCompletedEventHandler getGoodsListShopCompletedHandler;

        private GetInvoice_ShopCompletedEventHandler getInvoiceShopCompletedHandler;

        private GetInvoiceDetail_ShopCompletedEventHandler getInvoiceDetailShopCompletedHandler;
        
        /// <remarks/>
        public HeaderService() {
            this.Url = global::IxmeVan.Properties.Settings.Default.IxmeVan_OrderReference_HeaderService;
            if ((this.IsValidServiceUrl(this.Url) == true)) {
                this.UseDefaultCredentials = true;
                this.useDefaultCredentialsSetExplicitly = false;
            }
            else {
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }
        
        public new string Url {
            get {
                return base.Url;
            }
            set {
                if ((((this.IsValidServiceUrl(base.Url) == true) 
                            && (this.useDefaultCredentialsSetExplicitly == false)) 
                            && (this.IsValidServiceUrl(value) == false))) {
                    base.UseDefaultCredentials = false;
                }
                base.Url = value;
            }
        }
        
        public new bool UseDefaultCredentials {
            get {
                return base.UseDefaultCredentials;
            }
            set {
                base.UseDefaultCredentials = value;
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }
        
        /// <remarks/>
        public event GetInvoicesList_ShopCompletedEventHandler GetInvoicesList_ShopCompleted {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getInvoicesListShopCompletedHandler = (GetInvoicesList_ShopCompletedEventHandler)System.Delegate.Combine(this.getInvoicesListShopCompletedHandler, value);
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getInvoicesListShopCompletedHandler = (GetInvoicesList_ShopCompletedEventHandler)System.Delegate.Remove(this.getInvoicesListShopCompletedHandler, value);
            }
        }
        
        /// <remarks/>
        public event GetStation_ShopCompletedEventHandler GetStation_ShopCompleted {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getStationShopCompletedHandler = (GetStation_ShopCompletedEventHandler)System.Delegate.Combine(this.getStationShopCompletedHandler, value);
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getStationShopCompletedHandler = (GetStation_ShopCompletedEventHandler)System.Delegate.Remove(this.getStationShopCompletedHandler, value);
            }
        }
        
        /// <remarks/>
        public event GetDutyTaxServiceDefault_ShopCompletedEventHandler GetDutyTaxServiceDefault_ShopCompleted {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getDutyTaxServiceDefaultShopCompletedHandler = (GetDutyTaxServiceDefault_ShopCompletedEventHandler)System.Delegate.Combine(this.getDutyTaxServiceDefaultShopCompletedHandler, value);
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getDutyTaxServiceDefaultShopCompletedHandler = (GetDutyTaxServiceDefault_ShopCompletedEventHandler)System.Delegate.Remove(this.getDutyTaxServiceDefaultShopCompletedHandler, value);
            }
        }
        
        /// <remarks/>
        public event InsertUserHistory_ShopCompletedEventHandler InsertUserHistory_ShopCompleted {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.insertUserHistoryShopCompleted = (InsertUserHistory_ShopCompletedEventHandler)System.Delegate.Combine(this.insertUserHistoryShopCompleted, value);
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.insertUserHistoryShopCompleted = (InsertUserHistory_ShopCompletedEventHandler)System.Delegate.Remove(this.insertUserHistoryShopCompleted, value);
            }
        }
        
        /// <remarks/>
        public event ReturnInvoice_ShopCompletedEventHandler ReturnInvoice_ShopCompleted {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.returnInvoiceShopCompleted = (ReturnInvoice_ShopCompletedEventHandler)System.Delegate.Combine(this.returnInvoiceShopCompleted, value);
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.returnInvoiceShopCompleted = (ReturnInvoice_ShopCompletedEventHandler)System.Delegate.Remove(this.returnInvoiceShopCompleted, value);
            }
        }
    }
}
