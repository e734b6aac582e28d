#pragma warning disable 1591

namespace IxmeVan.OrderReference {
    using Holders;
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    

    public partial class HeaderService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Takes its argument as a plain object because SendOrPostCallback has that signature. When
        /// nothing is subscribed to insertUserHistoryShopCompleted, it returns without reading the
        /// result.
        /// </summary>
        private void OnInsertUserHistoryShopCompleted(object arg) {
            if ((this.insertUserHistoryShopCompleted != null)) {
                // The cast throws InvalidCastException for anything other than
                // InvokeCompletedEventArgs, so only an invoke path that supplies that type may
                // route to this handler.
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Builds the event arguments from three values taken from invokeArgs.
                // OnSendPrintShopCompleted uses the same shape, while the handlers for
                // value-returning operations put a MesaHolder value in front.
                Holders.SharedHolder045.Apply(this.insertUserHistoryShopCompleted, this, Holders.Holder009.Call(Holders.StaticHolder033.Apply(invokeArgs), Holders.SharedHolder123.Apply(invokeArgs), Holders.TripodHolder.Apply(invokeArgs)));
            }
        }
        
        /// <summary>
        /// The SOAP action and namespaces must match the service contract. With Literal use and
        /// Wrapped style, the arguments travel as child elements of one wrapper element, so the
        /// parameter names here become element names on the wire.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ReturnInvoice_Shop", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ReturnInvoice_Shop(long intSerialNo, long FacNo, int UserID, string credentials) {
            HeaderService client = this;
            // Index 1799 is also read by BeginReturnInvoice_Shop and the userState Async overload;
            // all three must read the same entry so they name the same remote operation.
            string methodName = StringPool.ReadString(1799);
            object[] results;
            // The slots follow the signature order intSerialNo, FacNo, UserID, credentials. The
            // Begin and Async forms repeat this exact layout, so reordering or adding a parameter
            // means editing all three arrays.
            object[] parameters = new object[4];
            parameters[0] = intSerialNo;
            parameters[1] = FacNo;
            parameters[2] = UserID;
            parameters[3] = credentials;
            results = MirrorHolder.Call(client, methodName, parameters);
            // Unboxing results[0] to bool throws NullReferenceException when the first result is
            // null and InvalidCastException when it holds another type; no default value is
            // substituted.
            return (bool)results[0];
        }

        /// <summary>
        /// Starts the same request without blocking and returns Holder069's IAsyncResult; callback
        /// and asyncState are passed straight to Holder069.
        /// </summary>
        public System.IAsyncResult BeginReturnInvoice_Shop(long intSerialNo, long FacNo, int UserID, string credentials, System.AsyncCallback callback, object asyncState) {
            HeaderService client = this;
            string methodName = StringPool.ReadString(1799);
            object[] parameters = new object[4];
            parameters[0] = intSerialNo;
            parameters[1] = FacNo;
            parameters[2] = UserID;
            parameters[3] = credentials;
            return Holders.Holder069.Call(client, methodName, parameters, callback, asyncState);
        }
        
        public bool EndReturnInvoice_Shop(System.IAsyncResult asyncResult) {
            // Expects the IAsyncResult that BeginReturnInvoice_Shop returned on this client, then
            // unboxes the first result exactly as the blocking call does.
            object[] results = EndInvoker.Call(this, asyncResult);
            return ((bool)(results[0]));
        }
        
        public void ReturnInvoice_ShopAsync(long intSerialNo, long FacNo, int UserID, string credentials) {
            // Passes every argument plus a null user state to Holder001, for callers that do not
            // need to tell overlapping calls apart.
            Holder001.Call(this, intSerialNo, FacNo, UserID, credentials, null);
        }
        
        public void ReturnInvoice_ShopAsync(long intSerialNo, long FacNo, int UserID, string credentials, object userState) {
            // Creates the delegate only once and keeps it in returnInvoiceShopCallback, so later
            // calls reuse it; it always targets OnReturnInvoiceShopCompleted.
            if ((this.returnInvoiceShopCallback == null)) {
                this.returnInvoiceShopCallback = new System.Threading.SendOrPostCallback(this.OnReturnInvoiceShopCompleted);
            }
            HeaderService client = this;
            string methodName = StringPool.ReadString(1799);
            object[] parameters = new object[4];
            parameters[0] = intSerialNo;
            parameters[1] = FacNo;
            parameters[2] = UserID;
            parameters[3] = credentials;
            // Unlike the Begin form, completion goes through the cached callback instead of a
            // caller-supplied AsyncCallback, and userState travels with it to Holder124.
            Holder124.Call(client, methodName, parameters, this.returnInvoiceShopCallback, userState);
        }
        
        private void OnReturnInvoiceShopCompleted(object arg) {
            // Nothing is unpacked unless returnInvoiceShopCompleted has a subscriber.
            if ((this.returnInvoiceShopCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Takes four values from invokeArgs, starting with MesaHolder's, and passes them
                // to StaticHolder113. SharedHolder1392 then receives the result, the
                // returnInvoiceShopCompleted delegate and this client.
                Holders.SharedHolder1392.Apply(this.returnInvoiceShopCompleted, this, Holders.StaticHolder113.Call(Holders.MesaHolder.Apply(invokeArgs), Holders.StaticHolder033.Apply(invokeArgs), Holders.SharedHolder123.Apply(invokeArgs), Holders.TripodHolder.Apply(invokeArgs)));
            }
        }
        
        /// <summary>
        /// Uses the same document/literal wrapped binding, so pinfo is serialized as an element
        /// inside the SendPrint_Shop wrapper.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendPrint_Shop", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void SendPrint_Shop(PrintInfo pinfo, string credentials) {
            HeaderService client = this;
            // Index 1836 supplies the method name for every SendPrint_Shop form.
            string methodName = StringPool.ReadString(1836);
            object[] parameters = new object[2];
            parameters[0] = pinfo;
            parameters[1] = credentials;
            // The method is void, so the returned array is never read; the call still waits for
            // MirrorHolder to return.
            object[] results = MirrorHolder.Call(client, methodName, parameters);
        }
        
        public System.IAsyncResult BeginSendPrint_Shop(PrintInfo pinfo, string credentials, System.AsyncCallback callback, object asyncState) {
            HeaderService client = this;
            string methodName = StringPool.ReadString(1836);
            object[] parameters = new object[2];
            parameters[0] = pinfo;
            parameters[1] = credentials;
            // Uses the same two-slot layout as SendPrint_Shop; pair this call with
            // EndSendPrint_Shop.
            return Holders.Holder069.Call(client, methodName, parameters, callback, asyncState);
        }
        
        public void EndSendPrint_Shop(System.IAsyncResult asyncResult) {
            // Only completes the pending call; no element of results is read.
            object[] results = EndInvoker.Call(this, asyncResult);
        }
        
        public void SendPrint_ShopAsync(PrintInfo pinfo, string credentials) {
            // Forwards to Holder052 with a null user state.
            Holders.Holder052.Call(this, pinfo, credentials, null);
        }
        
        public void SendPrint_ShopAsync(PrintInfo pinfo, string credentials, object userState) {
            // The callback is created on first use and then reused for every later SendPrint_Shop
            // Async call on this client.
            if ((this.sendPrintShopCallback == null)) {
                this.sendPrintShopCallback = new System.Threading.SendOrPostCallback(this.OnSendPrintShopCompleted);
            }
            HeaderService client = this;
            string methodName = StringPool.ReadString(1836);
            object[] parameters = new object[2];
            parameters[0] = pinfo;
            parameters[1] = credentials;
            Holder124.Call(client, methodName, parameters, this.sendPrintShopCallback, userState);
        }
        
        private void OnSendPrintShopCompleted(object arg) {
            if ((this.sendPrintShopCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Uses Holder009 with three invokeArgs values, like
                // OnInsertUserHistoryShopCompleted, and raises sendPrintShopCompleted through
                // SharedHolder087.
                Holders.SharedHolder087.Apply(this.sendPrintShopCompleted, this, Holders.Holder009.Call(Holders.StaticHolder033.Apply(invokeArgs), Holders.SharedHolder123.Apply(invokeArgs), Holders.TripodHolder.Apply(invokeArgs)));
            }
        }
        
        /// <summary>
        /// InvoiceInfo is serialized as a whole into the request, so changes to its public members
        /// change what the service receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateInvoice_Shop", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int UpdateInvoice_Shop(InvoiceInfo invoice, int InventoryNo, string credentials) {
            HeaderService client = this;
            // Index 1865 is shared by all UpdateInvoice_Shop forms.
            string methodName = StringPool.ReadString(1865);
            object[] results;
            object[] parameters = new object[3];
            parameters[0] = invoice;
            parameters[1] = InventoryNo;
            parameters[2] = credentials;
            results = MirrorHolder.Call(client, methodName, parameters);
            // Unboxes the first result to int; a null or non-int value throws instead of yielding
            // 0.
            return ((int)(results[0]));
        }
        
        public System.IAsyncResult BeginUpdateInvoice_Shop(InvoiceInfo invoice, int InventoryNo, string credentials, System.AsyncCallback callback, object asyncState) {
            HeaderService client = this;
            string methodName = StringPool.ReadString(1865);
            object[] parameters = new object[3];
            parameters[0] = invoice;
            parameters[1] = InventoryNo;
            parameters[2] = credentials;
            // Uses the same three slots as the blocking call; EndUpdateInvoice_Shop returns the
            // int.
            return Holders.Holder069.Call(client, methodName, parameters, callback, asyncState);
        }
        
        public int EndUpdateInvoice_Shop(System.IAsyncResult asyncResult) {
            object[] results = EndInvoker.Call(this, asyncResult);
            // Reads the int the same way as the blocking form, with the same exceptions on null or
            // wrong types.
            return ((int)(results[0]));
        }
        
        public void UpdateInvoice_ShopAsync(InvoiceInfo invoice, int InventoryNo, string credentials) {
            // Forwards to InstanceHolder006 with a null user state.
            Holders.InstanceHolder006.Call(this, invoice, InventoryNo, credentials, null);
        }
        
        public void UpdateInvoice_ShopAsync(InvoiceInfo invoice, int InventoryNo, string credentials, object userState) {
            // updateInvoiceShopCallback is filled on the first Async call and points at
            // OnUpdateInvoiceShopCompleted from then on.
            if ((this.updateInvoiceShopCallback == null)) {
                this.updateInvoiceShopCallback = new System.Threading.SendOrPostCallback(this.OnUpdateInvoiceShopCompleted);
            }
            HeaderService client = this;
            string methodName = StringPool.ReadString(1865);
            object[] parameters = new object[3];
            parameters[0] = invoice;
            parameters[1] = InventoryNo;
            parameters[2] = credentials;
            Holder124.Call(client, methodName, parameters, this.updateInvoiceShopCallback, userState);
        }
        
        private void OnUpdateInvoiceShopCompleted(object arg) {
            if ((this.updateInvoiceShopCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Follows the four-value pattern of the ReturnInvoice handler, but builds the
                // arguments with InstanceHolder116 and raises the event through SharedHolder119.
                Holders.SharedHolder119.Apply(this.updateInvoiceShopCompleted, this, Holders.InstanceHolder116.Call(Holders.MesaHolder.Apply(invokeArgs), Holders.StaticHolder033.Apply(invokeArgs), Holders.SharedHolder123.Apply(invokeArgs), Holders.TripodHolder.Apply(invokeArgs)));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInventoryGood_Shop", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int GetInventoryGood_Shop(int goodCode, string credentials) {
            HeaderService client = this;
            // Index 1902 names GetInventoryGood_Shop for the blocking, Begin and Async forms.
            string methodName = StringPool.ReadString(1902);
            object[] results;
            object[] parameters = new object[2];
            parameters[0] = goodCode;
            parameters[1] = credentials;
            results = MirrorHolder.Call(client, methodName, parameters);
            return ((int)(results[0]));
        }
        
        public System.IAsyncResult BeginGetInventoryGood_Shop(int goodCode, string credentials, System.AsyncCallback callback, object asyncState) {
            HeaderService client = this;
            string methodName = StringPool.ReadString(1902);
            object[] parameters = new object[2];
            parameters[0] = goodCode;
            parameters[1] = credentials;
            // Returns at once; finish the call with EndGetInventoryGood_Shop.
            return Holders.Holder069.Call(client, methodName, parameters, callback, asyncState);
        }
        
        public int EndGetInventoryGood_Shop(System.IAsyncResult asyncResult) {
            object[] results = EndInvoker.Call(this, asyncResult);
            return ((int)(results[0]));
        }
        
        public void GetInventoryGood_ShopAsync(int goodCode, string credentials) {
            // Forwards to InventoryGoodHolder with a null user state.
            Holders.InventoryGoodHolder.Call(this, goodCode, credentials, null);
        }
        
        public void GetInventoryGood_ShopAsync(int goodCode, string credentials, object userState) {
            if ((this.getInventoryGoodShopCallback == null)) {
                // Cached after the first call so repeated inventory lookups share one delegate.
                this.getInventoryGoodShopCallback = new System.Threading.SendOrPostCallback(this.OnGetInventoryGoodShopCompleted);
            }
            HeaderService client = this;
            string methodName = StringPool.ReadString(1902);
            object[] parameters = new object[2];
            parameters[0] = goodCode;
            parameters[1] = credentials;
            Holder124.Call(client, methodName, parameters, this.getInventoryGoodShopCallback, userState);
        }
        
        private void OnGetInventoryGoodShopCompleted(object arg) {
            if ((this.getInventoryGoodShopCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // The event arguments come from InstanceHolder048 and are raised through
                // SharedHolder136 on getInventoryGoodShopCompleted.
                Holders.SharedHolder136.Apply(this.getInventoryGoodShopCompleted, this, Holders.InstanceHolder048.Call(Holders.MesaHolder.Apply(invokeArgs), Holders.StaticHolder033.Apply(invokeArgs), Holders.SharedHolder123.Apply(invokeArgs), Holders.TripodHolder.Apply(invokeArgs)));
            }
        }
        
        /// <summary>
        /// Takes the same four parameters and returns bool like ReturnInvoice_Shop, but has its own
        /// SOAP action and reads name index 1945, so edits to one operation do not carry over to
        /// the other.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BalanceInvoice_Shop", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool BalanceInvoice_Shop(long intSerialNo, long FacNo, int UserID, string credentials) {
            HeaderService client = this;
            string methodName = StringPool.ReadString(1945);
            object[] results;
            object[] parameters = new object[4];
            parameters[0] = intSerialNo;
            parameters[1] = FacNo;
            parameters[2] = UserID;
            parameters[3] = credentials;
            results = MirrorHolder.Call(client, methodName, parameters);
            // Like ReturnInvoice_Shop, a null or non-bool first result throws when unboxed.
            return ((bool)(results[0]));
        }
        
        public System.IAsyncResult BeginBalanceInvoice_Shop(long intSerialNo, long FacNo, int UserID, string credentials, System.AsyncCallback callback, object asyncState) {
            HeaderService client = this;
            string methodName = StringPool.ReadString(1945);
            object[] parameters = new object[4];
            parameters[0] = intSerialNo;
            parameters[1] = FacNo;
            parameters[2] = UserID;
            parameters[3] = credentials;
            // Uses the same four-slot layout as the blocking BalanceInvoice_Shop; complete it with
            // EndBalanceInvoice_Shop.
            return Holders.Holder069.Call(client, methodName, parameters, callback, asyncState);
        }
        
        public bool EndBalanceInvoice_Shop(System.IAsyncResult asyncResult) {
            object[] results = EndInvoker.Call(this, asyncResult);
            return ((bool)(results[0]));
        }
        
        public void BalanceInvoice_ShopAsync(long intSerialNo, long FacNo, int UserID, string credentials) {
            // Forwards to InstanceHolder13 with a null user state.
            Holders.InstanceHolder13.Call(this, intSerialNo, FacNo, UserID, credentials, null);
        }
        
        public void BalanceInvoice_ShopAsync(long intSerialNo, long FacNo, int UserID, string credentials, object userState) {
            // balanceInvoiceShopCallback is created once and then reused.
            if ((this.balanceInvoiceShopCallback == null)) {
                this.balanceInvoiceShopCallback = new System.Threading.SendOrPostCallback(this.OnBalanceInvoiceShopCompleted);
            }
            HeaderService client = this;
            string methodName = StringPool.ReadString(1945);
            object[] parameters = new object[4];
            parameters[0] = intSerialNo;
            parameters[1] = FacNo;
            parameters[2] = UserID;
            parameters[3] = credentials;
            Holder124.Call(client, methodName, parameters, this.balanceInvoiceShopCallback, userState);
        }
        
        private void OnBalanceInvoiceShopCompleted(object arg) {
            if ((this.balanceInvoiceShopCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // StaticHolder047 builds the arguments from the four invokeArgs values, and
                // WhistleHolder raises balanceInvoiceShopCompleted.
                Holders.WhistleHolder.Apply(this.balanceInvoiceShopCompleted, this, Holders.StaticHolder047.Call(Holders.MesaHolder.Apply(invokeArgs), Holders.StaticHolder033.Apply(invokeArgs), Holders.SharedHolder123.Apply(invokeArgs), Holders.TripodHolder.Apply(invokeArgs)));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFormAccess_Shop", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public FormAccess GetFormAccess_Shop(int intAccessLevel, int intLanguage, string credentials) {
            HeaderService client = this;
            string methodName = StringPool.ReadString(1984);
            object[] results;
            object[] parameters = new object[3];
            parameters[0] = intAccessLevel;
            parameters[1] = intLanguage;
            parameters[2] = credentials;
            results = MirrorHolder.Call(client, methodName, parameters);
            // This is a reference cast, so a null first result comes back as null instead of
            // throwing, unlike the bool and int operations.
            return ((FormAccess)(results[0]));
        }
        
        public System.IAsyncResult BeginGetFormAccess_Shop(int intAccessLevel, int intLanguage, string credentials, System.AsyncCallback callback, object asyncState) {
            HeaderService client = this;
            string methodName = StringPool.ReadString(1984);
            object[] parameters = new object[3];
            parameters[0] = intAccessLevel;
            parameters[1] = intLanguage;
            parameters[2] = credentials;
            return Holders.Holder069.Call(client, methodName, parameters, callback, asyncState);
        }
        
        public FormAccess EndGetFormAccess_Shop(System.IAsyncResult asyncResult) {
            object[] results = EndInvoker.Call(this, asyncResult);
            // Reads the result the same way as the blocking form, so a null result also reaches
            // the caller as null.
            return ((FormAccess)(results[0]));
        }
        
        public void GetFormAccess_ShopAsync(int intAccessLevel, int intLanguage, string credentials) {
            // Forwards to StaticHolder134 with a null user state.
            Holders.StaticHolder134.Call(this, intAccessLevel, intLanguage, credentials, null);
        }
        
        public void GetFormAccess_ShopAsync(int intAccessLevel, int intLanguage, string credentials, object userState) {
            // getFormAccessShopCallback is filled on first use and reused afterwards.
            if ((this.getFormAccessShopCallback == null)) {
                this.getFormAccessShopCallback = new System.Threading.SendOrPostCallback(this.OnGetFormAccessShopCompleted);
            }
            HeaderService client = this;
            string methodName = StringPool.ReadString(1984);
            object[] parameters = new object[3];
            parameters[0] = intAccessLevel;
            parameters[1] = intLanguage;
            parameters[2] = credentials;
            Holder124.Call(client, methodName, parameters, this.getFormAccessShopCallback, userState);
        }
        
        private void OnGetFormAccessShopCompleted(object arg) {
            if ((this.getFormAccessShopCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Holder105 builds the event arguments and SharedHolder074 raises
                // getFormAccessShopCompleted.
                Holders.SharedHolder074.Apply(this.getFormAccessShopCompleted, this, Holders.Holder105.Call(Holders.MesaHolder.Apply(invokeArgs), Holders.StaticHolder033.Apply(invokeArgs), Holders.SharedHolder123.Apply(invokeArgs), Holders.TripodHolder.Apply(invokeArgs)));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInventoriesList_Shop", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Inventory[] GetInventoriesList_Shop(string credentials) {
            HeaderService client = this;
            string methodName = StringPool.ReadString(2021);
            object[] results;
            object[] parameters = new object[1];
            parameters[0] = credentials;
            results = MirrorHolder.Call(client, methodName, parameters);
            // The reference cast lets a null result through as null; an empty list and a null
            // result are therefore different outcomes for the caller.
            return ((Inventory[])(results[0]));
        }
        
        public System.IAsyncResult BeginGetInventoriesList_Shop(string credentials, System.AsyncCallback callback, object asyncState) {
            HeaderService client = this;
            string methodName = StringPool.ReadString(2021);
            object[] parameters = new object[1];
            parameters[0] = credentials;
            return Holders.Holder069.Call(client, methodName, parameters, callback, asyncState);
        }
        
        public Inventory[] EndGetInventoriesList_Shop(System.IAsyncResult asyncResult) {
            object[] results = EndInvoker.Call(this, asyncResult);
            // Reads the result the same way as the blocking form.
            return ((Inventory[])(results[0]));
        }
        
        public void GetInventoriesList_ShopAsync(string credentials) {
            // Forwards to StaticHolder008 with a null user state.
            Holders.StaticHolder008.Call(this, credentials, null);
        }
        
        public void GetInventoriesList_ShopAsync(string credentials, object userState) {
            // The callback is cached in getInventoriesListShopCallback after the first call.
            if ((this.getInventoriesListShopCallback == null)) {
                this.getInventoriesListShopCallback = new System.Threading.SendOrPostCallback(this.OnGetInventoriesListShopCompleted);
            }
            HeaderService client = this;
            string methodName = StringPool.ReadString(2021);
            object[] parameters = new object[1];
            parameters[0] = credentials;
            Holder124.Call(client, methodName, parameters, this.getInventoriesListShopCallback, userState);
        }
        
        private void OnGetInventoriesListShopCompleted(object arg) {
            if ((this.getInventoriesListShopCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // NimbusHolder builds the arguments from the four invokeArgs values, and
                // SharedHolder141 raises getInventoriesListShopCompleted.
                Holders.SharedHolder141.Apply(this.getInventoriesListShopCompleted, this, Holders.NimbusHolder.Call(Holders.MesaHolder.Apply(invokeArgs), Holders.StaticHolder033.Apply(invokeArgs), Holders.SharedHolder123.Apply(invokeArgs), Holders.TripodHolder.Apply(invokeArgs)));
            }
        }
        
        /// <summary>
        /// The SOAP action has no _Shop suffix, unlike the other operations here, and it must still
        /// match the service exactly.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetJobLogList", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public JobLog[] GetJobLogList(string FDateAfter, string FDateBefore, string credentials) {
            HeaderService client = this;
            // Index 2068 names this operation for the blocking and Begin forms.
            string methodName = StringPool.ReadString(2068);
            object[] results;
            object[] parameters = new object[3];
            parameters[0] = FDateAfter;
            parameters[1] = FDateBefore;
            parameters[2] = credentials;
            results = MirrorHolder.Call(client, methodName, parameters);
            // A null first result passes through the array cast as null.
            return ((JobLog[])(results[0]));
        }
        
        public System.IAsyncResult BeginGetJobLogList(string FDateAfter, string FDateBefore, string credentials, System.AsyncCallback callback, object asyncState) {
            HeaderService client = this;
            string methodName = StringPool.ReadString(2068);
            object[] parameters = new object[3];
            parameters[0] = FDateAfter;
            parameters[1] = FDateBefore;
            parameters[2] = credentials;
            // Uses the same three-slot layout as GetJobLogList; finish with EndGetJobLogList.
            return Holders.Holder069.Call(client, methodName, parameters, callback, asyncState);
        }
        
        public JobLog[] EndGetJobLogList(System.IAsyncResult asyncResult) {
            object[] results = EndInvoker.Call(this, asyncResult);
            // The JobLog[] cast matches the blocking form, so both forms return the same kind of
            // value.
            return ((JobLog[])(results[0]));
        }
        
        public void GetJobLogListAsync(string FDateAfter, string FDateBefore, string credentials) {
            // Forwards both date strings and credentials to FluteHolder with a null user state.
            Holders.FluteHolder.Call(this, FDateAfter, FDateBefore, credentials, null);
        }
    }
}

#pragma warning restore 1591
