/*
 * Client-side SOAP calls on HeaderService that fetch PocketPCGroups, TableInfo and InvoiceInfo
 * arrays, send InvoiceInfo objects, return number values and run a BalanceInvoice check against a
 * remote web service. Operations are reached in up to three styles, and each style ends in the
 * SoapHttpClientProtocol base class: a blocking call through Invoke, a Begin/End pair through
 * BeginInvoke and EndInvoke, and an event-based form through InvokeAsync. In the event-based form,
 * each operation builds one SendOrPostCallback on its first use and stores it in a field that
 * every later call on the instance reuses. That callback wraps the base class's
 * InvokeCompletedEventArgs in an operation-specific event args object and raises the matching
 * completion delegate. Every response arrives as an object array with the return value in slot 0
 * and any out values after it, and each method casts those slots to its declared types.
 */
using System;
using System.ComponentModel;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;

namespace IxmeVan.OrderReference {
    /// <remarks/>
    public partial class HeaderService : System.Web.Services.Protocols.SoapHttpClientProtocol {

/// <summary>
/// Returns at once without blocking. When the reply arrives, OnGetIntermediateGoodsMojodiCompleted
/// runs on the synchronization context captured by InvokeAsync, so a UI caller gets the completion
/// on its own thread. The userState comes back in the event args, which lets a caller tell
/// overlapping calls apart or pass it to CancelAsync.
/// </summary>
public void GetIntermediateGoodsMojodiAsync(int goodCode, int inventoryNo, int branch, int accountYear, string credentials, object userState) {
             // The delegate is created only on the first async call and cached in the field, and
             // later calls reuse the same instance.
             if ((this.getIntermediateGoodsMojodiOperationCallback == null)) {
                 this.getIntermediateGoodsMojodiOperationCallback = new System.Threading.SendOrPostCallback(this.OnGetIntermediateGoodsMojodiCompleted);
                 }
             // Arguments are matched to the web method's parameters by position, so this array
             // must keep the order goodCode, inventoryNo, branch, accountYear, credentials.
             this.InvokeAsync("GetIntermediateGoodsMojodi", new object[] {
                         goodCode,
                         inventoryNo,
                         branch,
                         accountYear,
                         credentials}, this.getIntermediateGoodsMojodiOperationCallback, userState);
         }
         
         /// <summary>
         /// Runs once per finished InvokeAsync call, whether it succeeded, failed or was cancelled;
         /// if no handler is attached, the outcome is dropped without notice.
         /// </summary>
         private void OnGetIntermediateGoodsMojodiCompleted(object state) {
             if ((this.getIntermediateGoodsMojodiCompleted != null)) {
                 // The base class hands over an InvokeCompletedEventArgs as the state object,
                 // which this cast relies on.
                 System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(state));
                 // Error and Cancelled are passed on unchanged, so a subscriber must check them
                 // before it trusts Results.
                 this.getIntermediateGoodsMojodiCompleted(this, new GetIntermediateGoodsMojodiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
             }
         }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllPocketPCGroup", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public PocketPCGroups[] GetAllPocketPCGroup(int stationID, int lang, string credentials) {
            // Blocks the calling thread until the SOAP response arrives or the request fails; a
            // SOAP fault comes out of Invoke as an exception, not as a return value.
            object[] results = this.Invoke("GetAllPocketPCGroup", new object[] {
                        stationID,
                        lang,
                        credentials});
            // The return value always sits in slot 0; casting a null element to an array gives
            // null rather than throwing, so callers may receive null.
            return ((PocketPCGroups[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetAllPocketPCGroup(int stationID, int lang, string credentials, System.AsyncCallback callback, object asyncState) {
            // Starts the request and returns at once. The IAsyncResult returned here must later go
            // to EndGetAllPocketPCGroup to collect the groups, and the callback, if given, fires
            // once the response is ready.
            return this.BeginInvoke("GetAllPocketPCGroup", new object[] {
                        stationID,
                        lang,
                        credentials}, callback, asyncState);
        }
        
        /// <remarks/>
        public PocketPCGroups[] EndGetAllPocketPCGroup(System.IAsyncResult asyncResult) {
            // EndInvoke waits if the call is still running and rethrows any failure of the
            // request, so errors appear here and not in the Begin call.
            object[] results = this.EndInvoke(asyncResult);
            return ((PocketPCGroups[])(results[0]));
        }
        
        /// <remarks/>
        public void GetAllPocketPCGroupAsync(int stationID, int lang, string credentials) {
            // Uses a null userState; the four-argument overload does all the work.
            this.GetAllPocketPCGroupAsync(stationID, lang, credentials, null);
        }
        
        /// <remarks/>
public void GetAllPocketPCGroupAsync(int stationID, int lang, string credentials, object userState) {
             // The same lazy, once-per-instance creation as for the other operations, so repeated
             // calls share one callback delegate.
             if ((this.getAllPocketPCGroupOperationCallback == null)) {
                 this.getAllPocketPCGroupOperationCallback = new System.Threading.SendOrPostCallback(this.OnGetAllPocketPCGroupCompleted);
                 }
             // stationID, lang and credentials are sent in this order to match the web method's
             // parameter list.
             this.InvokeAsync("GetAllPocketPCGroup", new object[] {
                         stationID,
                         lang,
                         credentials}, this.getAllPocketPCGroupOperationCallback, userState);
         }
         
         /// <summary>
         /// Does nothing when no one listens to the completion delegate.
         /// </summary>
         private void OnGetAllPocketPCGroupCompleted(object state) {
             if ((this.getAllPocketPCGroupCompleted != null)) {
                 System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(state));
                 // Wraps the untyped results so that subscribers get an event args type specific
                 // to GetAllPocketPCGroup.
                 this.getAllPocketPCGroupCompleted(this, new GetAllPocketPCGroupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
             }
         }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTablesInfoList", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public TableInfo[] GetTablesInfoList(int intPerNo, string credentials) {
            // intPerNo and credentials are sent as they are; the client does no check on their
            // values.
            object[] results = this.Invoke("GetTablesInfoList", new object[] {
                        intPerNo,
                        credentials});
            // Slot 0 holds the TableInfo array; no out values follow it for this operation.
            return ((TableInfo[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetTablesInfoList(int intPerNo, string credentials, System.AsyncCallback callback, object asyncState) {
            // Must be paired with EndGetTablesInfoList, using the IAsyncResult returned here.
            return this.BeginInvoke("GetTablesInfoList", new object[] {
                        intPerNo,
                        credentials}, callback, asyncState);
        }
        
        /// <remarks/>
        public TableInfo[] EndGetTablesInfoList(System.IAsyncResult asyncResult) {
            // Rethrows any failure of the request and waits if the response has not arrived yet.
            object[] results = this.EndInvoke(asyncResult);
            return ((TableInfo[])(results[0]));
        }
        
        /// <remarks/>
        public void GetTablesInfoListAsync(int intPerNo, string credentials) {
            // Sends a null userState to the overload that does the work.
            this.GetTablesInfoListAsync(intPerNo, credentials, null);
        }
        
        /// <remarks/>
public void GetTablesInfoListAsync(int intPerNo, string credentials, object userState) {
             // Builds the completion callback once and keeps it in the field for every later
             // GetTablesInfoList call on this instance.
             if ((this.getTablesInfoListOperationCallback == null)) {
                 this.getTablesInfoListOperationCallback = new System.Threading.SendOrPostCallback(this.OnGetTablesInfoListCompleted);
                 }
             // Positional arguments: intPerNo first, then credentials.
             this.InvokeAsync("GetTablesInfoList", new object[] {
                         intPerNo,
                         credentials}, this.getTablesInfoListOperationCallback, userState);
         }
         
         /// <summary>
         /// Skipped silently when nothing is attached to the completion delegate.
         /// </summary>
         private void OnGetTablesInfoListCompleted(object state) {
             if ((this.getTablesInfoListCompleted != null)) {
                 System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(state));
                 // Hands over the untyped Results array together with Error, Cancelled and
                 // UserState, unchanged.
                 this.getTablesInfoListCompleted(this, new GetTablesInfoListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
             }
         }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddNewInvoice", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int AddNewInvoice(InvoiceInfo invoice, string credentials) {
            // The base class serializes the InvoiceInfo to XML for the request body, so only
            // members the XmlSerializer handles reach the server.
            object[] results = this.Invoke("AddNewInvoice", new object[] {
                        invoice,
                        credentials});
            // Unboxes the int in slot 0; a null there would throw NullReferenceException, and a
            // value of another type would throw InvalidCastException.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginAddNewInvoice(InvoiceInfo invoice, string credentials, System.AsyncCallback callback, object asyncState) {
            // Starts the send without blocking; the integer result is read only through
            // EndAddNewInvoice.
            return this.BeginInvoke("AddNewInvoice", new object[] {
                        invoice,
                        credentials}, callback, asyncState);
        }
        
        /// <remarks/>
        public int EndAddNewInvoice(System.IAsyncResult asyncResult) {
            // Waits if needed, then returns the int from slot 0 or rethrows the failure of the
            // request.
            object[] results = this.EndInvoke(asyncResult);
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void AddNewInvoiceAsync(InvoiceInfo invoice, string credentials) {
            // Uses a null userState.
            this.AddNewInvoiceAsync(invoice, credentials, null);
        }
        
        /// <remarks/>
public void AddNewInvoiceAsync(InvoiceInfo invoice, string credentials, object userState) {
             // Lazily creates the AddNewInvoice callback once per instance.
             if ((this.addNewInvoiceOperationCallback == null)) {
                 this.addNewInvoiceOperationCallback = new System.Threading.SendOrPostCallback(this.OnAddNewInvoiceCompleted);
                 }
             // The invoice object goes first and credentials second, matching the web method's
             // parameters.
             this.InvokeAsync("AddNewInvoice", new object[] {
                         invoice,
                         credentials}, this.addNewInvoiceOperationCallback, userState);
         }
         
         /// <summary>
         /// Returns without effect when no completion handler is attached.
         /// </summary>
         private void OnAddNewInvoiceCompleted(object state) {
             if ((this.addNewInvoiceCompleted != null)) {
                 System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(state));
                 // Builds the typed AddNewInvoice event args from the unchanged
                 // InvokeCompletedEventArgs fields.
                 this.addNewInvoiceCompleted(this, new AddNewInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
             }
         }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateInvoice", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int UpdateInvoice(InvoiceInfo invoice, string credentials) {
            // Blocks until the server answers and sends the same argument shape as AddNewInvoice,
            // though under the UpdateInvoice operation.
            object[] results = this.Invoke("UpdateInvoice", new object[] {
                        invoice,
                        credentials});
            // Slot 0 holds the int result; unboxing fails if it is null or not an int.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginUpdateInvoice(InvoiceInfo invoice, string credentials, System.AsyncCallback callback, object asyncState) {
            // The IAsyncResult returned here is what EndUpdateInvoice needs.
            return this.BeginInvoke("UpdateInvoice", new object[] {
                        invoice,
                        credentials}, callback, asyncState);
        }
        
        /// <remarks/>
        public int EndUpdateInvoice(System.IAsyncResult asyncResult) {
            // Any error of the request is rethrown here rather than in BeginUpdateInvoice.
            object[] results = this.EndInvoke(asyncResult);
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        public void UpdateInvoiceAsync(InvoiceInfo invoice, string credentials) {
            // Uses a null userState.
            this.UpdateInvoiceAsync(invoice, credentials, null);
        }
        
        /// <remarks/>
public void UpdateInvoiceAsync(InvoiceInfo invoice, string credentials, object userState) {
             // Creates the UpdateInvoice callback only on the first call.
             if ((this.updateInvoiceOperationCallback == null)) {
                 this.updateInvoiceOperationCallback = new System.Threading.SendOrPostCallback(this.OnUpdateInvoiceCompleted);
                 }
             // Argument order: invoice, then credentials.
             this.InvokeAsync("UpdateInvoice", new object[] {
                         invoice,
                         credentials}, this.updateInvoiceOperationCallback, userState);
         }
         
         /// <summary>
         /// The completion delegate is raised only when something is attached to it.
         /// </summary>
         private void OnUpdateInvoiceCompleted(object state) {
             if ((this.updateInvoiceCompleted != null)) {
                 System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(state));
                 // Forwards Results, Error, Cancelled and UserState unchanged in the typed args.
                 this.updateInvoiceCompleted(this, new UpdateInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
             }
         }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFactorNo_TempNo", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public long GetFactorNo_TempNo(long serialno, bool temporaryNoStatus, string credentials, out long FichNo, out int FichTempNo) {
            // Only serialno, temporaryNoStatus and credentials go in the request; FichNo and
            // FichTempNo exist only in the response.
            object[] results = this.Invoke("GetFactorNo_TempNo", new object[] {
                        serialno,
                        temporaryNoStatus,
                        credentials});
            // Out values follow the return value in response order. For a results array of {1234L,
            // 56L, 7}, the method returns 1234 and sets FichNo to 56 and FichTempNo to 7.
            FichNo = ((long)(results[1]));
            // Slot 2 must hold a boxed int, not a long, or this unboxing throws.
            FichTempNo = ((int)(results[2]));
            // The long in slot 0 is read last, after both out parameters are assigned, which C#
            // requires before any return.
            return ((long)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetFactorNo_TempNo(long serialno, bool temporaryNoStatus, string credentials, System.AsyncCallback callback, object asyncState) {
            // The Begin form takes no out parameters; EndGetFactorNo_TempNo returns them instead.
            return this.BeginInvoke("GetFactorNo_TempNo", new object[] {
                        serialno,
                        temporaryNoStatus,
                        credentials}, callback, asyncState);
        }
        
        /// <remarks/>
        public long EndGetFactorNo_TempNo(System.IAsyncResult asyncResult, out long FichNo, out int FichTempNo) {
            // Uses the same slot layout as the blocking call: return value in slot 0, FichNo in
            // slot 1, FichTempNo in slot 2.
            object[] results = this.EndInvoke(asyncResult);
            FichNo = ((long)(results[1]));
            FichTempNo = ((int)(results[2]));
            return ((long)(results[0]));
        }

        /// <remarks/>
        public void GetFactorNo_TempNoAsync(long serialno, bool temporaryNoStatus, string credentials) {
            // Uses a null userState.
            this.GetFactorNo_TempNoAsync(serialno, temporaryNoStatus, credentials, null);
        }
        
        /// <remarks/>
public void GetFactorNo_TempNoAsync(long serialno, bool temporaryNoStatus, string credentials, object userState) {
             // The cached callback field is getFactorNoTempNoOperationCallback, without the
             // underscore found in the operation name.
             if ((this.getFactorNoTempNoOperationCallback == null)) {
                 this.getFactorNoTempNoOperationCallback = new System.Threading.SendOrPostCallback(this.OnGetFactorNoTempNoCompleted);
                 }
             // The string passed to InvokeAsync must keep the underscore, because it selects the
             // web method.
             this.InvokeAsync("GetFactorNo_TempNo", new object[] {
                         serialno,
                         temporaryNoStatus,
                         credentials}, this.getFactorNoTempNoOperationCallback, userState);
         }
         
         /// <summary>
         /// Does nothing when no completion handler is attached.
         /// </summary>
         private void OnGetFactorNoTempNoCompleted(object state) {
             if ((this.getFactorNoTempNoCompleted != null)) {
                 System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(state));
                 // The typed args receive the whole Results array, so slots 1 and 2 travel with
                 // the return value.
                 this.getFactorNoTempNoCompleted(this, new GetFactorNo_TempNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
             }
         }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInvoicesList", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public InvoiceInfo[] GetInvoicesList(int GarsoonNo, string credentials) {
            // GarsoonNo is sent as given; the server's reply decides which invoices come back.
            object[] results = this.Invoke("GetInvoicesList", new object[] {
                        GarsoonNo,
                        credentials});
            // Slot 0 holds the InvoiceInfo array, which becomes null if the element is null.
            return ((InvoiceInfo[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetInvoicesList(int GarsoonNo, string credentials, System.AsyncCallback callback, object asyncState) {
            // Pair with EndGetInvoicesList, using this IAsyncResult.
            return this.BeginInvoke("GetInvoicesList", new object[] {
                        GarsoonNo,
                        credentials}, callback, asyncState);
        }
        
        /// <remarks/>
        public InvoiceInfo[] EndGetInvoicesList(System.IAsyncResult asyncResult) {
            // Waits if needed and rethrows any failure of the request.
            object[] results = this.EndInvoke(asyncResult);
            return ((InvoiceInfo[])(results[0]));
        }
        
        /// <remarks/>
        public void GetInvoicesListAsync(int GarsoonNo, string credentials) {
            // Uses a null userState.
            this.GetInvoicesListAsync(GarsoonNo, credentials, null);
        }
        
        /// <remarks/>
public void GetInvoicesListAsync(int GarsoonNo, string credentials, object userState) {
             // Builds the GetInvoicesList callback once per instance.
             if ((this.getInvoicesListOperationCallback == null)) {
                 this.getInvoicesListOperationCallback = new System.Threading.SendOrPostCallback(this.OnGetInvoicesListCompleted);
                 }
             // Positional arguments: GarsoonNo, then credentials.
             this.InvokeAsync("GetInvoicesList", new object[] {
                         GarsoonNo,
                         credentials}, this.getInvoicesListOperationCallback, userState);
         }
         
         /// <summary>
         /// The completion delegate is raised only when a handler is attached.
         /// </summary>
         private void OnGetInvoicesListCompleted(object state) {
             if ((this.getInvoicesListCompleted != null)) {
                 System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(state));
                 // Wraps the results in typed GetInvoicesList args without changing them.
                 this.getInvoicesListCompleted(this, new GetInvoicesListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
             }
         }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInvoicesListHotel", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public InvoiceInfo[] GetInvoicesListHotel(int GarsoonNo, int PartitionID, string credentials) {
            // Same shape as GetInvoicesList, with PartitionID sent between GarsoonNo and
            // credentials.
            object[] results = this.Invoke("GetInvoicesListHotel", new object[] {
                        GarsoonNo,
                        PartitionID,
                        credentials});
            // The return value is read from slot 0.
            return ((InvoiceInfo[])(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginGetInvoicesListHotel(int GarsoonNo, int PartitionID, string credentials, System.AsyncCallback callback, object asyncState) {
            // The IAsyncResult returned here must go to EndGetInvoicesListHotel.
            return this.BeginInvoke("GetInvoicesListHotel", new object[] {
                        GarsoonNo,
                        PartitionID,
                        credentials}, callback, asyncState);
        }
        
        /// <remarks/>
        public InvoiceInfo[] EndGetInvoicesListHotel(System.IAsyncResult asyncResult) {
            // Errors of the request surface here.
            object[] results = this.EndInvoke(asyncResult);
            return ((InvoiceInfo[])(results[0]));
        }
        
        /// <remarks/>
        public void GetInvoicesListHotelAsync(int GarsoonNo, int PartitionID, string credentials) {
            // Uses a null userState.
            this.GetInvoicesListHotelAsync(GarsoonNo, PartitionID, credentials, null);
        }
        
        /// <remarks/>
public void GetInvoicesListHotelAsync(int GarsoonNo, int PartitionID, string credentials, object userState) {
             // Lazily creates the callback for the Hotel operation, separate from the
             // GetInvoicesList callback.
             if ((this.getInvoicesListHotelOperationCallback == null)) {
                 this.getInvoicesListHotelOperationCallback = new System.Threading.SendOrPostCallback(this.OnGetInvoicesListHotelCompleted);
                 }
             // Argument order: GarsoonNo, PartitionID, credentials.
             this.InvokeAsync("GetInvoicesListHotel", new object[] {
                         GarsoonNo,
                         PartitionID,
                         credentials}, this.getInvoicesListHotelOperationCallback, userState);
         }
         
         /// <summary>
         /// Returns without effect when no handler is attached.
         /// </summary>
         private void OnGetInvoicesListHotelCompleted(object state) {
             if ((this.getInvoicesListHotelCompleted != null)) {
                 System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(state));
                 // Forwards the completion data unchanged in GetInvoicesListHotel-specific args.
                 this.getInvoicesListHotelCompleted(this, new GetInvoicesListHotelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
             }
         }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BalanceInvoice", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool BalanceInvoice(long intSerialNo, int TableNo, long FacNo, int UserID, string credentials) {
            // Sends five values by position; intSerialNo and FacNo are longs and TableNo and
            // UserID are ints, and each must keep that type to match the web method's signature.
            object[] results = this.Invoke("BalanceInvoice", new object[] {
                        intSerialNo,
                        TableNo,
                        FacNo,
                        UserID,
                        credentials});
            // The bool in slot 0 is the whole outcome; a failed request throws from Invoke instead
            // of returning false.
            return ((bool)(results[0]));
        }
    }
}
