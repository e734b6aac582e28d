/*
 * Gives callers SOAP access to invoice balancing, return, lookup, finished-goods, history and
 * print-info operations on a remote service, each exposed in up to four shapes: a blocking call, a
 * Begin/End pair, and an event-based Async overload pair. Every shape packs the arguments into an
 * object array in parameter order and hands it to the inherited protocol, which serializes the
 * request, waits for or polls the reply, and returns the deserialized values as an object array
 * whose first slot holds the return value. The event-based variants share one cached
 * SendOrPostCallback per operation, created on first use. That callback routes the completion to a
 * private handler, which raises the matching completed event.
 */
namespace IxmeVan.OrderReference {
    public partial class HeaderService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Starts a BalanceInvoice request without blocking and returns the IAsyncResult that must
        /// later be passed to EndBalanceInvoice. The callback, if given, runs when the reply
        /// arrives, and asyncState is handed back through IAsyncResult.AsyncState.
        /// </summary>
        public System.IAsyncResult BeginBalanceInvoice(long intSerialNo, int TableNo, long FacNo, int UserID, string credentials, System.AsyncCallback callback, object asyncState) {
            // The name string picks the SOAP metadata of the same-named method on this class, so
            // the array must list the arguments in that method's parameter order.
            return this.BeginInvoke("BalanceInvoice", new object[] {
                        intSerialNo,
                        TableNo,
                        FacNo,
                        UserID,
                        credentials}, callback, asyncState);
        }
        
        public bool EndBalanceInvoice(System.IAsyncResult asyncResult) {
            // EndInvoke blocks until the reply is in, and rethrows any transport error or SOAP
            // fault here rather than in BeginBalanceInvoice.
            object[] results = this.EndInvoke(asyncResult);
            // The service's boolean result is the first and only element of the results array, so
            // it is unboxed from index zero.
            return ((bool)(results[0]));
        }
        
        public void BalanceInvoiceAsync(long intSerialNo, int TableNo, long FacNo, int UserID, string credentials) {
            // Passing null as userState still goes through the full overload, so the completion
            // event sees a null UserState.
            this.BalanceInvoiceAsync(intSerialNo, TableNo, FacNo, UserID, credentials, null);
        }
        
        /// <summary>
        /// Raises the BalanceInvoice completion event through the cached callback. The base class
        /// ties userState to the pending call so that CancelAsync can find it, and rejects a
        /// userState that a still-pending call is already using.
        /// </summary>
        public void BalanceInvoiceAsync(long intSerialNo, int TableNo, long FacNo, int UserID, string credentials, object userState) {
            // Creating the delegate once and reusing it keeps every BalanceInvoiceAsync call
            // routed to the same handler without allocating a new delegate per request.
            if ((this.balanceInvoiceCallback == null)) {
                this.balanceInvoiceCallback = new System.Threading.SendOrPostCallback(this.OnBalanceInvoiceOperationCompleted);
            }
            this.InvokeAsync("BalanceInvoice", new object[] {
                        intSerialNo,
                        TableNo,
                        FacNo,
                        UserID,
                        credentials}, this.balanceInvoiceCallback, userState);
        }
        
        /// <summary>
        /// Runs once per finished BalanceInvoiceAsync call. It turns the base class's generic
        /// completion data into the operation-specific event arguments, carrying over the results,
        /// error, cancellation flag and caller state unchanged.
        /// </summary>
        private void OnBalanceInvoiceOperationCompleted(object arg) {
            // With no subscriber the reply is dropped silently, including any error it carries, so
            // callers that need failures must attach a handler before calling.
            if ((this.balanceInvoiceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.balanceInvoiceCompleted(this, new BalanceInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a ReturnInvoice request and blocks the calling thread until the service answers. A
        /// SOAP fault or network error surfaces as an exception from Invoke, so a false return
        /// means the service itself answered false.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ReturnInvoice", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ReturnInvoice(long intSerialNo, int TableNo, long FacNo, int UserID, string credentials) {
            object[] results = this.Invoke("ReturnInvoice", new object[] {
                        intSerialNo,
                        TableNo,
                        FacNo,
                        UserID,
                        credentials});
            // The single boolean in the reply is unboxed from the first slot of the results array.
            return ((bool)(results[0]));
        }
        
        /// <summary>
        /// Asynchronous start of ReturnInvoice with the same argument order as the blocking call.
        /// The returned IAsyncResult is the only handle EndReturnInvoice accepts.
        /// </summary>
        public System.IAsyncResult BeginReturnInvoice(long intSerialNo, int TableNo, long FacNo, int UserID, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("ReturnInvoice", new object[] {
                        intSerialNo,
                        TableNo,
                        FacNo,
                        UserID,
                        credentials}, callback, asyncState);
        }
        
        public bool EndReturnInvoice(System.IAsyncResult asyncResult) {
            // Waits for the reply if it has not arrived yet, and throws here if the call failed.
            object[] results = this.EndInvoke(asyncResult);
            return ((bool)(results[0]));
        }
        
        public void ReturnInvoiceAsync(long intSerialNo, int TableNo, long FacNo, int UserID, string credentials) {
            // Convenience overload that leaves the caller state null.
            this.ReturnInvoiceAsync(intSerialNo, TableNo, FacNo, UserID, credentials, null);
        }
        
        public void ReturnInvoiceAsync(long intSerialNo, int TableNo, long FacNo, int UserID, string credentials, object userState) {
            // Built lazily on first use and then shared by every later ReturnInvoiceAsync call on
            // this instance.
            if ((this.returnInvoiceCallback == null)) {
                this.returnInvoiceCallback = new System.Threading.SendOrPostCallback(this.OnReturnInvoiceOperationCompleted);
            }
            this.InvokeAsync("ReturnInvoice", new object[] {
                        intSerialNo,
                        TableNo,
                        FacNo,
                        UserID,
                        credentials}, this.returnInvoiceCallback, userState);
        }
        
        /// <summary>
        /// Converts the generic completion data for ReturnInvoice into
        /// ReturnInvoiceCompletedEventArgs and raises the event only when a handler is attached.
        /// </summary>
        private void OnReturnInvoiceOperationCompleted(object arg) {
            if ((this.returnInvoiceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.returnInvoiceCompleted(this, new ReturnInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Fetches one Invoice by number, blocking until it arrives. The reply element is
        /// deserialized into an Invoice object before the cast, so a null reply yields a null
        /// Invoice rather than an error.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInvoice", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Invoice GetInvoice(long InvoiceNo, string credentials) {
            object[] results = this.Invoke("GetInvoice", new object[] {
                        InvoiceNo,
                        credentials});
            // A reference-type cast, so a missing invoice in the reply comes back as null instead
            // of throwing.
            return ((Invoice)(results[0]));
        }
        
        /// <summary>
        /// Non-blocking start of GetInvoice; pair every call with exactly one EndGetInvoice using
        /// the returned handle.
        /// </summary>
        public System.IAsyncResult BeginGetInvoice(long InvoiceNo, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetInvoice", new object[] {
                        InvoiceNo,
                        credentials}, callback, asyncState);
        }
        
        public Invoice EndGetInvoice(System.IAsyncResult asyncResult) {
            // Blocks until the GetInvoice reply is available and rethrows any failure recorded
            // while the request ran.
            object[] results = this.EndInvoke(asyncResult);
            return ((Invoice)(results[0]));
        }
        
        public void GetInvoiceAsync(long InvoiceNo, string credentials) {
            // Forwards with a null userState.
            this.GetInvoiceAsync(InvoiceNo, credentials, null);
        }
        
        public void GetInvoiceAsync(long InvoiceNo, string credentials, object userState) {
            // One shared delegate per instance for all GetInvoiceAsync completions.
            if ((this.getInvoiceCallback == null)) {
                this.getInvoiceCallback = new System.Threading.SendOrPostCallback(this.OnGetInvoiceOperationCompleted);
            }
            this.InvokeAsync("GetInvoice", new object[] {
                        InvoiceNo,
                        credentials}, this.getInvoiceCallback, userState);
        }
        
        /// <summary>
        /// Wraps the completion data in GetInvoiceCompletedEventArgs so the handler can read the
        /// Invoice from the typed result; raised only when someone has subscribed.
        /// </summary>
        private void OnGetInvoiceOperationCompleted(object arg) {
            if ((this.getInvoiceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getInvoiceCompleted(this, new GetInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends DetailString to Get_FinishedGoods_AddMode and returns the goods list built from
        /// the reply. The string is passed through as-is, so any format it must follow is set by
        /// the service.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Get_FinishedGoods_AddMode", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Good[] Get_FinishedGoods_AddMode(string DetailString, string credentials) {
            object[] results = this.Invoke("Get_FinishedGoods_AddMode", new object[] {
                        DetailString,
                        credentials});
            // The reply's array of Good elements is deserialized into a Good array; an absent
            // array comes back as null, not as an empty array.
            return ((Good[])(results[0]));
        }
        
        /// <summary>
        /// Asynchronous start of Get_FinishedGoods_AddMode; the result is read later with
        /// EndGet_FinishedGoods_AddMode.
        /// </summary>
        public System.IAsyncResult BeginGet_FinishedGoods_AddMode(string DetailString, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("Get_FinishedGoods_AddMode", new object[] {
                        DetailString,
                        credentials}, callback, asyncState);
        }
        
        public Good[] EndGet_FinishedGoods_AddMode(System.IAsyncResult asyncResult) {
            // Blocks until the reply arrives and rethrows any error before the cast is reached.
            object[] results = this.EndInvoke(asyncResult);
            return ((Good[])(results[0]));
        }
        
        public void Get_FinishedGoods_AddModeAsync(string DetailString, string credentials) {
            // Forwards with no caller state.
            this.Get_FinishedGoods_AddModeAsync(DetailString, credentials, null);
        }
        
        public void Get_FinishedGoods_AddModeAsync(string DetailString, string credentials, object userState) {
            // The callback is cached in its own field, separate from the edit-mode one, so the two
            // operations keep distinct handlers.
            if ((this.getFinishedGoodsAddModeCallback == null)) {
                this.getFinishedGoodsAddModeCallback = new System.Threading.SendOrPostCallback(this.OnGetFinishedGoodsAddModeOperationCompleted);
            }
            this.InvokeAsync("Get_FinishedGoods_AddMode", new object[] {
                        DetailString,
                        credentials}, this.getFinishedGoodsAddModeCallback, userState);
        }
        
        /// <summary>
        /// Raises the add-mode completion event with typed arguments; without a subscriber the
        /// returned goods are discarded.
        /// </summary>
        private void OnGetFinishedGoodsAddModeOperationCompleted(object arg) {
            if ((this.getFinishedGoodsAddModeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getFinishedGoodsAddModeCompleted(this, new Get_FinishedGoods_AddModeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Edit-mode variant of the finished-goods query. It sends Status and FacNo besides
        /// DetailString, in that order, and returns the deserialized Good array, which may be null.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Get_FinishedGoods_EditMode", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Good[] Get_FinishedGoods_EditMode(string DetailString, int Status, long FacNo, string credentials) {
            // The four values must stay in this order because the serializer maps them by position
            // to the method's parameters.
            object[] results = this.Invoke("Get_FinishedGoods_EditMode", new object[] {
                        DetailString,
                        Status,
                        FacNo,
                        credentials});
            return ((Good[])(results[0]));
        }
        
        /// <summary>
        /// Non-blocking start of the edit-mode query with the same argument order as the blocking
        /// call.
        /// </summary>
        public System.IAsyncResult BeginGet_FinishedGoods_EditMode(string DetailString, int Status, long FacNo, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("Get_FinishedGoods_EditMode", new object[] {
                        DetailString,
                        Status,
                        FacNo,
                        credentials}, callback, asyncState);
        }
        
        public Good[] EndGet_FinishedGoods_EditMode(System.IAsyncResult asyncResult) {
            // Waits for the edit-mode reply, rethrowing faults, then unboxes the Good array from
            // slot zero.
            object[] results = this.EndInvoke(asyncResult);
            return ((Good[])(results[0]));
        }
        
        public void Get_FinishedGoods_EditModeAsync(string DetailString, int Status, long FacNo, string credentials) {
            // Forwards with a null userState.
            this.Get_FinishedGoods_EditModeAsync(DetailString, Status, FacNo, credentials, null);
        }
        
        public void Get_FinishedGoods_EditModeAsync(string DetailString, int Status, long FacNo, string credentials, object userState) {
            // Lazily created and then reused for all edit-mode async calls on this instance.
            if ((this.getFinishedGoodsEditModeCallback == null)) {
                this.getFinishedGoodsEditModeCallback = new System.Threading.SendOrPostCallback(this.OnGetFinishedGoodsEditModeOperationCompleted);
            }
            this.InvokeAsync("Get_FinishedGoods_EditMode", new object[] {
                        DetailString,
                        Status,
                        FacNo,
                        credentials}, this.getFinishedGoodsEditModeCallback, userState);
        }
        
        /// <summary>
        /// Builds Get_FinishedGoods_EditModeCompletedEventArgs from the generic completion data and
        /// raises the event only if a handler is attached.
        /// </summary>
        private void OnGetFinishedGoodsEditModeOperationCompleted(object arg) {
            if ((this.getFinishedGoodsEditModeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getFinishedGoodsEditModeCompleted(this, new Get_FinishedGoods_EditModeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends the invoice and table lists as plain strings together with the user id. The
        /// operation returns nothing, so the results array is ignored, and success is known only by
        /// the absence of an exception.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BalanceFactors", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void BalanceFactors(string strInvoicesNo, string strTablesNo, int user, string credentials) {
            this.Invoke("BalanceFactors", new object[] {
                        strInvoicesNo,
                        strTablesNo,
                        user,
                        credentials});
        }
        
        /// <summary>
        /// Asynchronous start of BalanceFactors; completion carries no value, only success or
        /// failure.
        /// </summary>
        public System.IAsyncResult BeginBalanceFactors(string strInvoicesNo, string strTablesNo, int user, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("BalanceFactors", new object[] {
                        strInvoicesNo,
                        strTablesNo,
                        user,
                        credentials}, callback, asyncState);
        }
        
        public void EndBalanceFactors(System.IAsyncResult asyncResult) {
            // Still needed even though nothing is returned: EndInvoke is where the wait ends and
            // any fault from the call is thrown.
            this.EndInvoke(asyncResult);
        }
        
        public void BalanceFactorsAsync(string strInvoicesNo, string strTablesNo, int user, string credentials) {
            // Forwards with a null userState.
            this.BalanceFactorsAsync(strInvoicesNo, strTablesNo, user, credentials, null);
        }
        
        public void BalanceFactorsAsync(string strInvoicesNo, string strTablesNo, int user, string credentials, object userState) {
            // Shared delegate for every BalanceFactorsAsync completion on this instance.
            if ((this.balanceFactorsCallback == null)) {
                this.balanceFactorsCallback = new System.Threading.SendOrPostCallback(this.OnBalanceFactorsOperationCompleted);
            }
            this.InvokeAsync("BalanceFactors", new object[] {
                        strInvoicesNo,
                        strTablesNo,
                        user,
                        credentials}, this.balanceFactorsCallback, userState);
        }
        
        /// <summary>
        /// Because BalanceFactors returns nothing, the plain AsyncCompletedEventArgs is used and
        /// the results from the completion data are not passed on.
        /// </summary>
        private void OnBalanceFactorsOperationCompleted(object arg) {
            if ((this.balanceFactorsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.balanceFactorsCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends the invoice list string with user and mode to InsertHistory_Batch. It returns
        /// nothing, and failures arrive only as exceptions from Invoke.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertHistory_Batch", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void InsertHistory_Batch(string strInvoicesNo, int user, int mode, string credentials) {
            this.Invoke("InsertHistory_Batch", new object[] {
                        strInvoicesNo,
                        user,
                        mode,
                        credentials});
        }
        
        /// <summary>
        /// Non-blocking start of InsertHistory_Batch; finish it with EndInsertHistory_Batch to
        /// observe errors.
        /// </summary>
        public System.IAsyncResult BeginInsertHistory_Batch(string strInvoicesNo, int user, int mode, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("InsertHistory_Batch", new object[] {
                        strInvoicesNo,
                        user,
                        mode,
                        credentials}, callback, asyncState);
        }
        
        public void EndInsertHistory_Batch(System.IAsyncResult asyncResult) {
            // Blocks until the call has finished and rethrows any error; there is no value to
            // read.
            this.EndInvoke(asyncResult);
        }
        
        public void InsertHistory_BatchAsync(string strInvoicesNo, int user, int mode, string credentials) {
            // Forwards with no caller state.
            this.InsertHistory_BatchAsync(strInvoicesNo, user, mode, credentials, null);
        }
        
        public void InsertHistory_BatchAsync(string strInvoicesNo, int user, int mode, string credentials, object userState) {
            // Created on the first async call and reused afterwards.
            if ((this.insertHistoryBatchCallback == null)) {
                this.insertHistoryBatchCallback = new System.Threading.SendOrPostCallback(this.OnInsertHistoryBatchOperationCompleted);
            }
            this.InvokeAsync("InsertHistory_Batch", new object[] {
                        strInvoicesNo,
                        user,
                        mode,
                        credentials}, this.insertHistoryBatchCallback, userState);
        }
        
        /// <summary>
        /// Like the other void operation, this raises a plain AsyncCompletedEventArgs with the
        /// error, cancellation flag and caller state, but no result.
        /// </summary>
        private void OnInsertHistoryBatchOperationCompleted(object arg) {
            if ((this.insertHistoryBatchCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.insertHistoryBatchCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Sends a PrintInfo object and returns the InvoicePrintInfo the service builds from it.
        /// The PrintInfo argument is serialized into the request, so changes the service makes to
        /// it are not reflected back in the caller's object.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPrintInfo", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public InvoicePrintInfo GetPrintInfo(PrintInfo invoice, string credentials) {
            object[] results = this.Invoke("GetPrintInfo", new object[] {
                        invoice,
                        credentials});
            // A reference cast, so an empty reply element gives null.
            return ((InvoicePrintInfo)(results[0]));
        }
        
        /// <summary>
        /// Asynchronous start of GetPrintInfo; the InvoicePrintInfo is obtained through
        /// EndGetPrintInfo.
        /// </summary>
        public System.IAsyncResult BeginGetPrintInfo(PrintInfo invoice, string credentials, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetPrintInfo", new object[] {
                        invoice,
                        credentials}, callback, asyncState);
        }
        
        public InvoicePrintInfo EndGetPrintInfo(System.IAsyncResult asyncResult) {
            // Waits for the reply and rethrows any failure before unpacking the first result.
            object[] results = this.EndInvoke(asyncResult);
            return ((InvoicePrintInfo)(results[0]));
        }
        
        public void GetPrintInfoAsync(PrintInfo invoice, string credentials) {
            // Forwards with a null userState.
            this.GetPrintInfoAsync(invoice, credentials, null);
        }
        
        public void GetPrintInfoAsync(PrintInfo invoice, string credentials, object userState) {
            // One delegate per instance, shared by every GetPrintInfoAsync completion.
            if ((this.getPrintInfoCallback == null)) {
                this.getPrintInfoCallback = new System.Threading.SendOrPostCallback(this.OnGetPrintInfoOperationCompleted);
            }
            this.InvokeAsync("GetPrintInfo", new object[] {
                        invoice,
                        credentials}, this.getPrintInfoCallback, userState);
        }
        
        /// <summary>
        /// Raises the print-info completion event with GetPrintInfoCompletedEventArgs built from
        /// the results, error, cancellation flag and caller state; does nothing when no handler is
        /// attached.
        /// </summary>
        private void OnGetPrintInfoOperationCompleted(object arg) {
            if ((this.getPrintInfoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.getPrintInfoCompleted(this, new GetPrintInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
    }
}
