namespace IxmeVan.OrderReference {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;

    
    /// <remarks/>
    public partial class HeaderService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public event GetOrgPicCompletedEventHandler GetOrgPicCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getOrgPicCompletedHandler = ((GetOrgPicCompletedEventHandler)(System.Delegate.Combine(this.getOrgPicCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getOrgPicCompletedHandler = ((GetOrgPicCompletedEventHandler)(System.Delegate.Remove(this.getOrgPicCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event GetImageGoodsListCompletedEventHandler GetImageGoodsListCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getImageGoodsListCompletedHandler = ((GetImageGoodsListCompletedEventHandler)(System.Delegate.Combine(this.getImageGoodsListCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getImageGoodsListCompletedHandler = ((GetImageGoodsListCompletedEventHandler)(System.Delegate.Remove(this.getImageGoodsListCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event GetPartitionViaStationCompletedEventHandler GetPartitionViaStationCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getPartitionViaStationCompletedHandler = ((GetPartitionViaStationCompletedEventHandler)(System.Delegate.Combine(this.getPartitionViaStationCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getPartitionViaStationCompletedHandler = ((GetPartitionViaStationCompletedEventHandler)(System.Delegate.Remove(this.getPartitionViaStationCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event GetOrgRightPicCompletedEventHandler GetOrgRightPicCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getOrgRightPicCompletedHandler = ((GetOrgRightPicCompletedEventHandler)(System.Delegate.Combine(this.getOrgRightPicCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getOrgRightPicCompletedHandler = ((GetOrgRightPicCompletedEventHandler)(System.Delegate.Remove(this.getOrgRightPicCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event GetNotEmptyTablesCompletedEventHandler GetNotEmptyTablesCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getNotEmptyTablesCompletedHandler = ((GetNotEmptyTablesCompletedEventHandler)(System.Delegate.Combine(this.getNotEmptyTablesCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getNotEmptyTablesCompletedHandler = ((GetNotEmptyTablesCompletedEventHandler)(System.Delegate.Remove(this.getNotEmptyTablesCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event GetReportTablesCompletedEventHandler GetReportTablesCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getReportTablesCompletedHandler = ((GetReportTablesCompletedEventHandler)(System.Delegate.Combine(this.getReportTablesCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getReportTablesCompletedHandler = ((GetReportTablesCompletedEventHandler)(System.Delegate.Remove(this.getReportTablesCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event GetDataBaseListCompletedEventHandler GetDataBaseListCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getDataBaseListCompletedHandler = ((GetDataBaseListCompletedEventHandler)(System.Delegate.Combine(this.getDataBaseListCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getDataBaseListCompletedHandler = ((GetDataBaseListCompletedEventHandler)(System.Delegate.Remove(this.getDataBaseListCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event SetCurrentDataBaseCompletedEventHandler SetCurrentDataBaseCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.setCurrentDataBaseCompletedHandler = ((SetCurrentDataBaseCompletedEventHandler)(System.Delegate.Combine(this.setCurrentDataBaseCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.setCurrentDataBaseCompletedHandler = ((SetCurrentDataBaseCompletedEventHandler)(System.Delegate.Remove(this.setCurrentDataBaseCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event GetPerInfo_ShopCompletedEventHandler GetPerInfo_ShopCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getPerInfoShopCompletedHandler = ((GetPerInfo_ShopCompletedEventHandler)(System.Delegate.Combine(this.getPerInfoShopCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getPerInfoShopCompletedHandler = ((GetPerInfo_ShopCompletedEventHandler)(System.Delegate.Remove(this.getPerInfoShopCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event AddNewInvoice_ShopCompletedEventHandler AddNewInvoice_ShopCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.addNewInvoiceShopCompletedHandler = ((AddNewInvoice_ShopCompletedEventHandler)(System.Delegate.Combine(this.addNewInvoiceShopCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.addNewInvoiceShopCompletedHandler = ((AddNewInvoice_ShopCompletedEventHandler)(System.Delegate.Remove(this.addNewInvoiceShopCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event Get_FinishedGoods_AddMode_ShopCompletedEventHandler Get_FinishedGoods_AddMode_ShopCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getFinishedGoodsAddModeShopCompletedHandler = ((Get_FinishedGoods_AddMode_ShopCompletedEventHandler)(System.Delegate.Combine(this.getFinishedGoodsAddModeShopCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getFinishedGoodsAddModeShopCompletedHandler = ((Get_FinishedGoods_AddMode_ShopCompletedEventHandler)(System.Delegate.Remove(this.getFinishedGoodsAddModeShopCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event Get_FinishedGoods_EditMode_ShopCompletedEventHandler Get_FinishedGoods_EditMode_ShopCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getFinishedGoodsEditModeShopCompletedHandler = ((Get_FinishedGoods_EditMode_ShopCompletedEventHandler)(System.Delegate.Combine(this.getFinishedGoodsEditModeShopCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getFinishedGoodsEditModeShopCompletedHandler = ((Get_FinishedGoods_EditMode_ShopCompletedEventHandler)(System.Delegate.Remove(this.getFinishedGoodsEditModeShopCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event GetFactorNo_TempNo_ShopCompletedEventHandler GetFactorNo_TempNo_ShopCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getFactorNoTempNoShopCompletedHandler = ((GetFactorNo_TempNo_ShopCompletedEventHandler)(System.Delegate.Combine(this.getFactorNoTempNoShopCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getFactorNoTempNoShopCompletedHandler = ((GetFactorNo_TempNo_ShopCompletedEventHandler)(System.Delegate.Remove(this.getFactorNoTempNoShopCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event GetGoodsList_ShopCompletedEventHandler GetGoodsList_ShopCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getGoodsListShopCompletedHandler = ((GetGoodsList_ShopCompletedEventHandler)(System.Delegate.Combine(this.getGoodsListShopCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getGoodsListShopCompletedHandler = ((GetGoodsList_ShopCompletedEventHandler)(System.Delegate.Remove(this.getGoodsListShopCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event GetInvoice_ShopCompletedEventHandler GetInvoice_ShopCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getInvoiceShopCompletedHandler = ((GetInvoice_ShopCompletedEventHandler)(System.Delegate.Combine(this.getInvoiceShopCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getInvoiceShopCompletedHandler = ((GetInvoice_ShopCompletedEventHandler)(System.Delegate.Remove(this.getInvoiceShopCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        public event GetInvoiceDetail_ShopCompletedEventHandler GetInvoiceDetail_ShopCompleted {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.getInvoiceDetailShopCompletedHandler = ((GetInvoiceDetail_ShopCompletedEventHandler)(System.Delegate.Combine(this.getInvoiceDetailShopCompletedHandler, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.getInvoiceDetailShopCompletedHandler = ((GetInvoiceDetail_ShopCompletedEventHandler)(System.Delegate.Remove(this.getInvoiceDetailShopCompletedHandler, value)));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInvoicesList_Shop", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public InvoiceInfo[] GetInvoicesList_Shop(int GarsoonNo, string credentials) {
            object[] results = this.Invoke("GetInvoicesList_Shop", new object[] {
                        GarsoonNo,
                        credentials});
            return ((InvoiceInfo[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetInvoicesList_Shop(int GarsoonNo, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetInvoicesList_Shop", new object[] {
                        GarsoonNo,
                        credentials}, callback, asyncState);
        }
        
        /// <remarks/>
        public InvoiceInfo[] EndGetInvoicesList_Shop(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((InvoiceInfo[])(results[0]));
        }
        
        /// <remarks/>
        public void GetInvoicesList_ShopAsync(int GarsoonNo, string credentials) {
            this.GetInvoicesList_ShopAsync(GarsoonNo, credentials, null);
        }
        
        /// <remarks/>
        public void GetInvoicesList_ShopAsync(int GarsoonNo, string credentials, object userState) {
            if ((this.GetInvoicesList_ShopOperationCompleted == null)) {
                this.GetInvoicesList_ShopOperationCompleted = new System.Threading.SendOrPostCallback(this.InvokeGetInvoicesListCompleted);
            }
            this.InvokeAsync("GetInvoicesList_Shop", new object[] {
                        GarsoonNo,
                        credentials}, this.GetInvoicesList_ShopOperationCompleted, userState);
        }
        
        private void InvokeGetInvoicesListCompleted(object arg) {
            if ((this.getInvoicesListShopCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getInvoicesListShopCompletedHandler(this, new GetInvoicesList_ShopCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetStation_Shop", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Station GetStation_Shop(int stationNo, string credentials) {
            object[] results = this.Invoke("GetStation_Shop", new object[] {
                        stationNo,
                        credentials});
            return ((Station)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetStation_Shop(int stationNo, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetStation_Shop", new object[] {
                        stationNo,
                        credentials}, callback, asyncState);
        }
        
        /// <remarks/>
        public Station EndGetStation_Shop(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Station)(results[0]));
        }
        
        /// <remarks/>
        public void GetStation_ShopAsync(int stationNo, string credentials) {
            this.GetStation_ShopAsync(stationNo, credentials, null);
        }
        
        /// <remarks/>
        public void GetStation_ShopAsync(int stationNo, string credentials, object userState) {
            if ((this.GetStation_ShopOperationCompleted == null)) {
                this.GetStation_ShopOperationCompleted = new System.Threading.SendOrPostCallback(this.InvokeGetStationCompleted);
            }
            this.InvokeAsync("GetStation_Shop", new object[] {
                        stationNo,
                        credentials}, this.GetStation_ShopOperationCompleted, userState);
        }
        
        private void InvokeGetStationCompleted(object arg) {
            if ((this.getStationShopCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getStationShopCompletedHandler(this, new GetStation_ShopCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDutyTaxServiceDefault_Shop", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public TaxDutyServiceDefault GetDutyTaxServiceDefault_Shop(string credentials) {
            object[] results = this.Invoke("GetDutyTaxServiceDefault_Shop", new object[] {
                        credentials});
            return ((TaxDutyServiceDefault)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetDutyTaxServiceDefault_Shop(string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetDutyTaxServiceDefault_Shop", new object[] {
                        credentials}, callback, asyncState);
        }
        
        /// <remarks/>
        public TaxDutyServiceDefault EndGetDutyTaxServiceDefault_Shop(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((TaxDutyServiceDefault)(results[0]));
        }
        
        /// <remarks/>
        public void GetDutyTaxServiceDefault_ShopAsync(string credentials) {
            this.GetDutyTaxServiceDefault_ShopAsync(credentials, null);
        }
        
        /// <remarks/>
        public void GetDutyTaxServiceDefault_ShopAsync(string credentials, object userState) {
            if ((this.GetDutyTaxServiceDefault_ShopOperationCompleted == null)) {
                this.GetDutyTaxServiceDefault_ShopOperationCompleted = new System.Threading.SendOrPostCallback(this.InvokeGetDutyTaxServiceDefaultCompleted);
            }
            this.InvokeAsync("GetDutyTaxServiceDefault_Shop", new object[] {
                        credentials}, this.GetDutyTaxServiceDefault_ShopOperationCompleted, userState);
        }
        
        private void InvokeGetDutyTaxServiceDefaultCompleted(object arg) {
            if ((this.getDutyTaxServiceDefaultShopCompletedHandler != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getDutyTaxServiceDefaultShopCompletedHandler(this, new GetDutyTaxServiceDefault_ShopCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertUserHistory_Shop", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void InsertUserHistory_Shop(int UserNo, int Branch, int ActionType, string credentials) {
            this.Invoke("InsertUserHistory_Shop", new object[] {
                        UserNo,
                        Branch,
                        ActionType,
                        credentials});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginInsertUserHistory_Shop(int UserNo, int Branch, int ActionType, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("InsertUserHistory_Shop", new object[] {
                        UserNo,
                        Branch,
                        ActionType,
                        credentials}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndInsertUserHistory_Shop(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        public void InsertUserHistory_ShopAsync(int UserNo, int Branch, int ActionType, string credentials) {
            this.InsertUserHistory_ShopAsync(UserNo, Branch, ActionType, credentials, null);
        }
        
        /// <remarks/>
        public void InsertUserHistory_ShopAsync(int UserNo, int Branch, int ActionType, string credentials, object userState) {
            if ((this.InsertUserHistory_ShopOperationCompleted == null)) {
                this.InsertUserHistory_ShopOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInsertUserHistoryShopCompleted);
            }
            this.InvokeAsync("InsertUserHistory_Shop", new object[] {
                        UserNo,
                        Branch,
                        ActionType,
                        credentials}, this.InsertUserHistory_ShopOperationCompleted, userState);
        }
    }
}
