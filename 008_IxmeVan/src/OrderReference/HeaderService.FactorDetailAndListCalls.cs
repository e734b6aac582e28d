/*
 * Partial SOAP client proxy that calls remote operations over HTTP for invoice detail, payments,
 * history, cash invoice lists, users, branches and stations. Each operation has up to three
 * calling styles: blocking Invoke, a Begin/End pair built on IAsyncResult, and an event-based
 * Async form that raises a completion event. In every style the arguments are packed into an
 * object array in the same order as the method's parameters, the base class serializes them into a
 * wrapped literal SOAP message, and the reply's first result is cast to the declared array type.
 * The Async forms share per-operation state: a lazily created SendOrPostCallback field and a
 * completed-event delegate field.
 */
namespace IxmeVan.OrderReference {
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    public partial class HeaderService : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Starts the invoice-list request for one branch and account year without blocking; the
        /// outcome arrives through OnGetAllPaykInvoicesListCompleted. userState is handed back in
        /// the completion event args so the caller can tell overlapping calls apart, and the base
        /// class's CancelAsync uses it to pick which call to cancel.
        /// </summary>
        public void GetAllPaykInvoicesListAsync(int FBranch, int FAccountYear, string credentials, object userState) {
            // The delegate is built once and cached in the field, so later calls reuse the same
            // callback instead of allocating a new one each time.
            if ((this.getAllPaykInvoicesListCallback == null)) {
                this.getAllPaykInvoicesListCallback = new System.Threading.SendOrPostCallback(this.OnGetAllPaykInvoicesListCompleted);
            }
            // The operation name string must match a method on this class carrying a SOAP method
            // attribute, because the base class finds serialization metadata by that name; the
            // three values must stay in the order FBranch, FAccountYear, credentials.
            this.InvokeAsync("GetAllPaykInvoicesList", new object[] {
                        FBranch,
                        FAccountYear,
                        credentials}, this.getAllPaykInvoicesListCallback, userState);
        }
        
        /// <summary>
        /// Runs after the request finishes, through the callback that InvokeAsync posted, and turns
        /// the generic completion data into the operation-specific event.
        /// </summary>
        private void OnGetAllPaykInvoicesListCompleted(object arg) {
            // With no handler subscribed the result is dropped, and so is any error, since nothing
            // else reads it.
            if ((this.getAllPaykInvoicesListCompleted != null)) {
                // The cast holds because InvokeAsync always passes InvokeCompletedEventArgs to the
                // callback it was given.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Results, Error, Cancelled and UserState are copied over unchanged, so
                // subscribers must check Error and Cancelled before using the result.
                this.getAllPaykInvoicesListCompleted(this, new GetAllPaykInvoicesListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The attribute fixes the SOAP action and the request and response namespaces, and Wrapped
        /// means the parameters are sent as child elements of one element named after the
        /// operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFactorDetail", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Good[] GetFactorDetail(long FInvoiceSerial, int FBranch, string credentials) {
            // Blocks until the reply arrives; a SOAP fault from the server comes back as an
            // exception thrown from Invoke rather than as a return value.
            object[] results = this.Invoke("GetFactorDetail", new object[] {
                        FInvoiceSerial,
                        FBranch,
                        credentials});
            // results[0] holds the deserialized return value; the cast throws InvalidCastException
            // if the reply's element does not map to Good[].
            return ((Good[])(results[0]));
        }
        
        /// <summary>
        /// Starts the same call without blocking; callback runs when the reply arrives and
        /// asyncState is carried in the returned IAsyncResult.
        /// </summary>
        public System.IAsyncResult BeginGetFactorDetail(long FInvoiceSerial, int FBranch, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetFactorDetail", new object[] {
                        FInvoiceSerial,
                        FBranch,
                        credentials}, callback, asyncState);
        }
        
        /// <summary>
        /// Must receive the IAsyncResult returned by BeginGetFactorDetail; it waits if the call is
        /// still running.
        /// </summary>
        public Good[] EndGetFactorDetail(System.IAsyncResult asyncResult) {
            // Any exception raised during the asynchronous call, such as a SOAP fault, is thrown
            // here rather than inside Begin.
            object[] results = this.EndInvoke(asyncResult);
            return ((Good[])(results[0]));
        }
        
        /// <summary>
        /// Convenience overload that passes a null userState.
        /// </summary>
        public void GetFactorDetailAsync(long FInvoiceSerial, int FBranch, string credentials) {
            this.GetFactorDetailAsync(FInvoiceSerial, FBranch, credentials, null);
        }
        
        /// <summary>
        /// Event-based form: returns at once and later raises the completed event through
        /// OnGetFactorDetailCompleted.
        /// </summary>
        public void GetFactorDetailAsync(long FInvoiceSerial, int FBranch, string credentials, object userState) {
            // Lazy creation of the shared callback, as in the other Async methods.
            if ((this.getFactorDetailCallback == null)) {
                this.getFactorDetailCallback = new System.Threading.SendOrPostCallback(this.OnGetFactorDetailCompleted);
            }
            // Argument order here must match the synchronous GetFactorDetail: serial, branch,
            // credentials.
            this.InvokeAsync("GetFactorDetail", new object[] {
                        FInvoiceSerial,
                        FBranch,
                        credentials}, this.getFactorDetailCallback, userState);
        }
        
        /// <summary>
        /// Converts the base-class completion data into GetFactorDetailCompletedEventArgs for
        /// subscribers.
        /// </summary>
        private void OnGetFactorDetailCompleted(object arg) {
            if ((this.getFactorDetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled pass through untouched, so a failed call still raises the
                // event when a handler is attached.
                this.getFactorDetailCompleted(this, new GetFactorDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Same wrapped literal binding as the other operations; the operation name is spelled
        /// GetFactorPeymentDetail, and the same spelling is used in the action and in every string
        /// below, where it has to stay identical.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFactorPeymentDetail", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public FactorPaymentInfo[] GetFactorPeymentDetail(long FInvoiceSerial, int FBranch, string credentials) {
            object[] results = this.Invoke("GetFactorPeymentDetail", new object[] {
                        FInvoiceSerial,
                        FBranch,
                        credentials});
            // The payment rows come back as the first result and are cast to FactorPaymentInfo[].
            return ((FactorPaymentInfo[])(results[0]));
        }
        
        public System.IAsyncResult BeginGetFactorPeymentDetail(long FInvoiceSerial, int FBranch, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetFactorPeymentDetail", new object[] {
                        FInvoiceSerial,
                        FBranch,
                        credentials}, callback, asyncState);
        }
        
        /// <summary>
        /// Pairs with BeginGetFactorPeymentDetail; exceptions from the remote call surface here.
        /// </summary>
        public FactorPaymentInfo[] EndGetFactorPeymentDetail(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((FactorPaymentInfo[])(results[0]));
        }
        
        /// <summary>
        /// Overload with a null userState.
        /// </summary>
        public void GetFactorPeymentDetailAsync(long FInvoiceSerial, int FBranch, string credentials) {
            this.GetFactorPeymentDetailAsync(FInvoiceSerial, FBranch, credentials, null);
        }
        
        /// <summary>
        /// Non-blocking payment-detail request; the result is delivered by
        /// OnGetFactorPeymentDetailCompleted.
        /// </summary>
        public void GetFactorPeymentDetailAsync(long FInvoiceSerial, int FBranch, string credentials, object userState) {
            if ((this.getFactorPeymentDetailCallback == null)) {
                this.getFactorPeymentDetailCallback = new System.Threading.SendOrPostCallback(this.OnGetFactorPeymentDetailCompleted);
            }
            this.InvokeAsync("GetFactorPeymentDetail", new object[] {
                        FInvoiceSerial,
                        FBranch,
                        credentials}, this.getFactorPeymentDetailCallback, userState);
        }
        
        /// <summary>
        /// Raises the payment-detail completed event only when a handler is attached.
        /// </summary>
        private void OnGetFactorPeymentDetailCompleted(object arg) {
            if ((this.getFactorPeymentDetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getFactorPeymentDetailCompleted(this, new GetFactorPeymentDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Unlike the detail and payment calls, this operation takes no branch, only the invoice
        /// serial and credentials.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFactorHistoryDetail", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public FactorHistoryInfo[] GetFactorHistoryDetail(long FInvoiceSerial, string credentials) {
            // Two-element array: serial first, then credentials, matching the parameter order.
            object[] results = this.Invoke("GetFactorHistoryDetail", new object[] {
                        FInvoiceSerial,
                        credentials});
            // The history entries are the first result, cast to FactorHistoryInfo[].
            return ((FactorHistoryInfo[])(results[0]));
        }
        
        /// <summary>
        /// Begin form of the history call; it also sends only the serial and credentials.
        /// </summary>
        public System.IAsyncResult BeginGetFactorHistoryDetail(long FInvoiceSerial, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetFactorHistoryDetail", new object[] {
                        FInvoiceSerial,
                        credentials}, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the history call started by BeginGetFactorHistoryDetail.
        /// </summary>
        public FactorHistoryInfo[] EndGetFactorHistoryDetail(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((FactorHistoryInfo[])(results[0]));
        }
        
        /// <summary>
        /// Overload with a null userState.
        /// </summary>
        public void GetFactorHistoryDetailAsync(long FInvoiceSerial, string credentials) {
            this.GetFactorHistoryDetailAsync(FInvoiceSerial, credentials, null);
        }
        
        /// <summary>
        /// Event-based history request, completed through OnGetFactorHistoryDetailCompleted.
        /// </summary>
        public void GetFactorHistoryDetailAsync(long FInvoiceSerial, string credentials, object userState) {
            if ((this.getFactorHistoryDetailCallback == null)) {
                this.getFactorHistoryDetailCallback = new System.Threading.SendOrPostCallback(this.OnGetFactorHistoryDetailCompleted);
            }
            // The cached callback and userState go to InvokeAsync, which posts the callback when
            // the call finishes.
            this.InvokeAsync("GetFactorHistoryDetail", new object[] {
                        FInvoiceSerial,
                        credentials}, this.getFactorHistoryDetailCallback, userState);
        }
        
        /// <summary>
        /// Passes the history result, error and cancel flag to subscribers of the completed event.
        /// </summary>
        private void OnGetFactorHistoryDetailCompleted(object arg) {
            if ((this.getFactorHistoryDetailCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getFactorHistoryDetailCompleted(this, new GetFactorHistoryDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The filter takes paired bounds for user, branch, date, time and station; dates and times
        /// are plain strings and go to the server without any client-side parsing or checking.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCashInvoicesList", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public FactorInfo[] GetCashInvoicesList(int FUser1, int FUser2, int FBranch1, int FBranch2, string FDateAfter, string FDateBefore, string FTimeAfter, string FTimeBefore, int FStation1, int FStation2, string credentials) {
            // Eleven values in a fixed order; the base class maps them by position to the
            // parameter metadata, so index 4 is sent as FDateAfter and index 5 as FDateBefore, and
            // swapping those two lines would send each date under the other's element name.
            object[] results = this.Invoke("GetCashInvoicesList", new object[] {
                        FUser1,
                        FUser2,
                        FBranch1,
                        FBranch2,
                        FDateAfter,
                        FDateBefore,
                        FTimeAfter,
                        FTimeBefore,
                        FStation1,
                        FStation2,
                        credentials});
            // The matching cash invoices are the first result, cast to FactorInfo[].
            return ((FactorInfo[])(results[0]));
        }
        
        /// <summary>
        /// Begin form with the same eleven filter values, plus callback and asyncState after them.
        /// </summary>
        public System.IAsyncResult BeginGetCashInvoicesList(int FUser1, int FUser2, int FBranch1, int FBranch2, string FDateAfter, string FDateBefore, string FTimeAfter, string FTimeBefore, int FStation1, int FStation2, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetCashInvoicesList", new object[] {
                        FUser1,
                        FUser2,
                        FBranch1,
                        FBranch2,
                        FDateAfter,
                        FDateBefore,
                        FTimeAfter,
                        FTimeBefore,
                        FStation1,
                        FStation2,
                        credentials}, callback, asyncState);
        }
        
        /// <summary>
        /// Finishes the cash-invoice call; it needs the IAsyncResult from BeginGetCashInvoicesList.
        /// </summary>
        public FactorInfo[] EndGetCashInvoicesList(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((FactorInfo[])(results[0]));
        }
        
        /// <summary>
        /// Overload that forwards every filter value and adds a null userState.
        /// </summary>
        public void GetCashInvoicesListAsync(int FUser1, int FUser2, int FBranch1, int FBranch2, string FDateAfter, string FDateBefore, string FTimeAfter, string FTimeBefore, int FStation1, int FStation2, string credentials) {
            this.GetCashInvoicesListAsync(FUser1, FUser2, FBranch1, FBranch2, FDateAfter, FDateBefore, FTimeAfter, FTimeBefore, FStation1, FStation2, credentials, null);
        }
        
        /// <summary>
        /// Non-blocking cash-invoice query whose result is raised through
        /// OnGetCashInvoicesListCompleted.
        /// </summary>
        public void GetCashInvoicesListAsync(int FUser1, int FUser2, int FBranch1, int FBranch2, string FDateAfter, string FDateBefore, string FTimeAfter, string FTimeBefore, int FStation1, int FStation2, string credentials, object userState) {
            if ((this.getCashInvoicesListCallback == null)) {
                this.getCashInvoicesListCallback = new System.Threading.SendOrPostCallback(this.OnGetCashInvoicesListCompleted);
            }
            // The array order must match the synchronous and Begin forms exactly, for the same
            // positional mapping reason.
            this.InvokeAsync("GetCashInvoicesList", new object[] {
                        FUser1,
                        FUser2,
                        FBranch1,
                        FBranch2,
                        FDateAfter,
                        FDateBefore,
                        FTimeAfter,
                        FTimeBefore,
                        FStation1,
                        FStation2,
                        credentials}, this.getCashInvoicesListCallback, userState);
        }
        
        /// <summary>
        /// Builds GetCashInvoicesListCompletedEventArgs from the generic completion data when a
        /// handler exists.
        /// </summary>
        private void OnGetCashInvoicesListCompleted(object arg) {
            if ((this.getCashInvoicesListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getCashInvoicesListCompleted(this, new GetCashInvoicesListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Takes only credentials and returns the user list.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllUser", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public User[] GetAllUser(string credentials) {
            object[] results = this.Invoke("GetAllUser", new object[] {
                        credentials});
            // The first result is cast to User[].
            return ((User[])(results[0]));
        }
        
        /// <summary>
        /// Begin form of the user-list call.
        /// </summary>
        public System.IAsyncResult BeginGetAllUser(string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetAllUser", new object[] {
                        credentials}, callback, asyncState);
        }
        
        /// <summary>
        /// Ends the user-list call; remote errors are thrown here.
        /// </summary>
        public User[] EndGetAllUser(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((User[])(results[0]));
        }
        
        public void GetAllUserAsync(string credentials) {
            this.GetAllUserAsync(credentials, null);
        }
        
        /// <summary>
        /// Event-based user-list request, completed through OnGetAllUserCompleted.
        /// </summary>
        public void GetAllUserAsync(string credentials, object userState) {
            if ((this.getAllUserCallback == null)) {
                this.getAllUserCallback = new System.Threading.SendOrPostCallback(this.OnGetAllUserCompleted);
            }
            this.InvokeAsync("GetAllUser", new object[] {
                        credentials}, this.getAllUserCallback, userState);
        }
        
        /// <summary>
        /// Raises the user-list completed event, carrying userState back to the caller.
        /// </summary>
        private void OnGetAllUserCompleted(object arg) {
            if ((this.getAllUserCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getAllUserCompleted(this, new GetAllUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Credentials-only call that returns the branch list.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllBranch", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Branch[] GetAllBranch(string credentials) {
            object[] results = this.Invoke("GetAllBranch", new object[] {
                        credentials});
            // The first result is cast to Branch[].
            return ((Branch[])(results[0]));
        }
        
        public System.IAsyncResult BeginGetAllBranch(string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetAllBranch", new object[] {
                        credentials}, callback, asyncState);
        }
        
        /// <summary>
        /// Ends the branch-list call started by BeginGetAllBranch.
        /// </summary>
        public Branch[] EndGetAllBranch(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Branch[])(results[0]));
        }
        
        public void GetAllBranchAsync(string credentials) {
            this.GetAllBranchAsync(credentials, null);
        }
        
        /// <summary>
        /// Event-based branch-list request using the cached getAllBranchCallback.
        /// </summary>
        public void GetAllBranchAsync(string credentials, object userState) {
            if ((this.getAllBranchCallback == null)) {
                this.getAllBranchCallback = new System.Threading.SendOrPostCallback(this.OnGetAllBranchCompleted);
            }
            this.InvokeAsync("GetAllBranch", new object[] {
                        credentials}, this.getAllBranchCallback, userState);
        }
        
        /// <summary>
        /// Raises the branch-list completed event only when a handler is attached.
        /// </summary>
        private void OnGetAllBranchCompleted(object arg) {
            if ((this.getAllBranchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getAllBranchCompleted(this, new GetAllBranchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Credentials-only call that returns the station list.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllStation", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Station[] GetAllStation(string credentials) {
            object[] results = this.Invoke("GetAllStation", new object[] {
                        credentials});
            // The first result is cast to Station[].
            return ((Station[])(results[0]));
        }
        
        public System.IAsyncResult BeginGetAllStation(string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetAllStation", new object[] {
                        credentials}, callback, asyncState);
        }
        
        /// <summary>
        /// Ends the station-list call; it must get the IAsyncResult from BeginGetAllStation.
        /// </summary>
        public Station[] EndGetAllStation(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Station[])(results[0]));
        }
        
        public void GetAllStationAsync(string credentials) {
            this.GetAllStationAsync(credentials, null);
        }
        
        /// <summary>
        /// Event-based station-list request, completed through OnGetAllStationCompleted.
        /// </summary>
        public void GetAllStationAsync(string credentials, object userState) {
            if ((this.getAllStationCallback == null)) {
                this.getAllStationCallback = new System.Threading.SendOrPostCallback(this.OnGetAllStationCompleted);
            }
            this.InvokeAsync("GetAllStation", new object[] {
                        credentials}, this.getAllStationCallback, userState);
        }
        
        /// <summary>
        /// Turns the completion data into GetAllStationCompletedEventArgs.
        /// </summary>
        private void OnGetAllStationCompleted(object arg) {
            if ((this.getAllStationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // As in every handler here, the result, error, cancel flag and userState are
                // passed on as received.
                this.getAllStationCompleted(this, new GetAllStationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
