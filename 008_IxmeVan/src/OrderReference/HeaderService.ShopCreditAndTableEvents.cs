/*
 * Exposes events on a SOAP HTTP client proxy, each storing its subscribers in a private delegate
 * field through explicit add and remove accessors. Every accessor has the same shape: read the
 * field, build a new delegate with Delegate.Combine or Delegate.Remove, cast it back to the
 * event's handler type, and write it back. Each accessor is marked MethodImplOptions.Synchronized,
 * so for these instance members the runtime locks on the proxy instance itself while that
 * read-modify-write runs. Every accessor on one instance takes that same lock, so subscriptions to
 * different events also wait on one another.
 */
using System;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using System.Runtime.CompilerServices;

namespace IxmeVan.OrderReference {
    public partial class HeaderService : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <remarks/>
        public event SendPrint_ShopCompletedEventHandler SendPrint_ShopCompleted {
            // Delegates are immutable, so Combine returns a new invocation list instead of
            // changing the old one. Without the lock, two threads adding at once could both read
            // the same old value, and the second write would drop one subscription.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { sendPrintShopCompleted = (SendPrint_ShopCompletedEventHandler)Delegate.Combine(sendPrintShopCompleted, value); }
            // Remove drops only the last matching entry from the invocation list. If the handler
            // was never added, the field comes back unchanged and no exception is thrown.
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { sendPrintShopCompleted = (SendPrint_ShopCompletedEventHandler)Delegate.Remove(sendPrintShopCompleted, value); }
        }

        /// <remarks/>
        public event UpdateInvoice_ShopCompletedEventHandler UpdateInvoice_ShopCompleted {
            // While the field is still null, Combine(null, value) returns value itself, so the
            // first subscriber needs no special case. Adding a null handler leaves the field as it
            // was.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { updateInvoiceShopCompleted = (UpdateInvoice_ShopCompletedEventHandler)Delegate.Combine(updateInvoiceShopCompleted, value); }
            // Unsubscribing the only remaining handler makes Remove return null, so any reader of
            // this field must treat null as meaning no subscribers.
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { updateInvoiceShopCompleted = (UpdateInvoice_ShopCompletedEventHandler)Delegate.Remove(updateInvoiceShopCompleted, value); }
        }

        /// <remarks/>
        public event GetInventoryGood_ShopCompletedEventHandler GetInventoryGood_ShopCompleted {
            // The cast is needed because Combine is declared to return Delegate. It cannot fail
            // here, since both operands always have the same delegate type.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getInventoryGoodShopCompleted = (GetInventoryGood_ShopCompletedEventHandler)Delegate.Combine(getInventoryGoodShopCompleted, value); }
            // Worked example: after adding h1, h2 and h1, the list is [h1, h2, h1]. Removing h1
            // once leaves [h1, h2], so h1 is still in the list once.
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getInventoryGoodShopCompleted = (GetInventoryGood_ShopCompletedEventHandler)Delegate.Remove(getInventoryGoodShopCompleted, value); }
        }

        /// <remarks/>
        public event BalanceInvoice_ShopCompletedEventHandler BalanceInvoice_ShopCompleted {
            // Subscribing the same handler twice is not deduplicated, so it appears twice in the
            // invocation list.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { balanceInvoiceShopCompleted = (BalanceInvoice_ShopCompletedEventHandler)Delegate.Combine(balanceInvoiceShopCompleted, value); }
            // The add and remove accessors of one event must name the same backing field. If
            // remove pointed at a different field, unsubscribing would silently do nothing.
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { balanceInvoiceShopCompleted = (BalanceInvoice_ShopCompletedEventHandler)Delegate.Remove(balanceInvoiceShopCompleted, value); }
        }

        /// <remarks/>
        public event GetFormAccess_ShopCompletedEventHandler GetFormAccess_ShopCompleted {
            // Synchronized on an instance accessor locks on this. Outside code that holds a lock
            // on the same proxy instance therefore blocks subscribers to every event here until it
            // releases it.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getFormAccessShopCompleted = (GetFormAccess_ShopCompletedEventHandler)Delegate.Combine(getFormAccessShopCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getFormAccessShopCompleted = (GetFormAccess_ShopCompletedEventHandler)Delegate.Remove(getFormAccessShopCompleted, value); }
        }

        /// <remarks/>
        public event GetInventoriesList_ShopCompletedEventHandler GetInventoriesList_ShopCompleted {
            // Combine appends value to the end of the existing list, so the entries stay in
            // subscription order.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getInventoriesListShopCompleted = (GetInventoriesList_ShopCompletedEventHandler)Delegate.Combine(getInventoriesListShopCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getInventoriesListShopCompleted = (GetInventoriesList_ShopCompletedEventHandler)Delegate.Remove(getInventoriesListShopCompleted, value); }
        }

        /// <remarks/>
        public event GetJobLogListCompletedEventHandler GetJobLogListCompleted {
            // The backing field names in this class follow no single pattern, with some ending in
            // Handler and some not. When copying an accessor, check which field both halves use
            // instead of assuming a convention.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getJobLogListCompletedHandler = (GetJobLogListCompletedEventHandler)Delegate.Combine(getJobLogListCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getJobLogListCompletedHandler = (GetJobLogListCompletedEventHandler)Delegate.Remove(getJobLogListCompletedHandler, value); }
        }

        /// <remarks/>
        public event GetWebServiceLogListCompletedEventHandler GetWebServiceLogListCompleted {
            // The lock is held only for one Combine or Remove and one field write, so contention
            // stays short even when many threads subscribe.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getWebServiceLogListCompletedHandler = (GetWebServiceLogListCompletedEventHandler)Delegate.Combine(getWebServiceLogListCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getWebServiceLogListCompletedHandler = (GetWebServiceLogListCompletedEventHandler)Delegate.Remove(getWebServiceLogListCompletedHandler, value); }
        }

        /// <remarks/>
        public event GetAllPartitionCompletedEventHandler GetAllPartitionCompleted {
            // Removing a multicast value takes it out only if its whole invocation list appears as
            // a contiguous run in the field's list. Otherwise the field is left unchanged.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getAllPartitionCompletedHandler = (GetAllPartitionCompletedEventHandler)Delegate.Combine(getAllPartitionCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getAllPartitionCompletedHandler = (GetAllPartitionCompletedEventHandler)Delegate.Remove(getAllPartitionCompletedHandler, value); }
        }

        /// <remarks/>
        public event AddNewInvoice_CreditCompletedEventHandler AddNewInvoice_CreditCompleted {
            // Remove matches entries by target object and method. Unsubscribing works with the
            // same method group on the same instance, but not with a second lambda written with
            // the same body, because that compiles to a different method.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { addNewInvoiceCreditCompletedHandler = (AddNewInvoice_CreditCompletedEventHandler)Delegate.Combine(addNewInvoiceCreditCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { addNewInvoiceCreditCompletedHandler = (AddNewInvoice_CreditCompletedEventHandler)Delegate.Remove(addNewInvoiceCreditCompletedHandler, value); }
        }

        /// <remarks/>
        public event UpdateInvoice_CreditCompletedEventHandler UpdateInvoice_CreditCompleted {
            // The field holds a reference to each handler's target object, which keeps that object
            // reachable for as long as the proxy is, until the handler is removed.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { updateInvoiceCreditCompletedHandler = (UpdateInvoice_CreditCompletedEventHandler)Delegate.Combine(updateInvoiceCreditCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { updateInvoiceCreditCompletedHandler = (UpdateInvoice_CreditCompletedEventHandler)Delegate.Remove(updateInvoiceCreditCompletedHandler, value); }
        }

        /// <remarks/>
        public event GetInventoriesListCompletedEventHandler GetInventoriesListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getInventoriesListCompletedHandler = (GetInventoriesListCompletedEventHandler)Delegate.Combine(getInventoriesListCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getInventoriesListCompletedHandler = (GetInventoriesListCompletedEventHandler)Delegate.Remove(getInventoriesListCompletedHandler, value); }
        }

        /// <remarks/>
        public event GetIntermediateGoodsMojodiListCompletedEventHandler GetIntermediateGoodsMojodiListCompleted {
            // Events with similar names keep separate fields. Subscribing to one adds nothing to
            // the other's list.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getIntermediateGoodsCompletedHandler = (GetIntermediateGoodsMojodiListCompletedEventHandler)Delegate.Combine(getIntermediateGoodsCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getIntermediateGoodsCompletedHandler = (GetIntermediateGoodsMojodiListCompletedEventHandler)Delegate.Remove(getIntermediateGoodsCompletedHandler, value); }
        }

        /// <remarks/>
        public event GetFactorStatusViaSerialCompletedEventHandler GetFactorStatusViaSerialCompleted {
            // A monitor lock is reentrant for the thread that holds it. A thread that already
            // holds the lock on this proxy can subscribe again without deadlocking.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getFactorStatusCompletedHandler = (GetFactorStatusViaSerialCompletedEventHandler)Delegate.Combine(getFactorStatusCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getFactorStatusCompletedHandler = (GetFactorStatusViaSerialCompletedEventHandler)Delegate.Remove(getFactorStatusCompletedHandler, value); }
        }

        /// <remarks/>
        public event GetCustomerCreditDebitCompletedEventHandler GetCustomerCreditDebitCompleted {
            // Remove with a null value returns the source unchanged, so unsubscribing null is
            // harmless.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getCustomerCreditDebitCompleted = (GetCustomerCreditDebitCompletedEventHandler)Delegate.Combine(getCustomerCreditDebitCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getCustomerCreditDebitCompleted = (GetCustomerCreditDebitCompletedEventHandler)Delegate.Remove(getCustomerCreditDebitCompleted, value); }
        }

        /// <remarks/>
        public event GetOrgLogoCompletedEventHandler GetOrgLogoCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getOrgLogoCompleted = (GetOrgLogoCompletedEventHandler)Delegate.Combine(getOrgLogoCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getOrgLogoCompleted = (GetOrgLogoCompletedEventHandler)Delegate.Remove(getOrgLogoCompleted, value); }
        }

        /// <remarks/>
        public event GetCustomerImageCompletedEventHandler GetCustomerImageCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getCustomerImageCompleted = (GetCustomerImageCompletedEventHandler)Delegate.Combine(getCustomerImageCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getCustomerImageCompleted = (GetCustomerImageCompletedEventHandler)Delegate.Remove(getCustomerImageCompleted, value); }
        }

        /// <remarks/>
        public event GetAllSellPriceCompletedEventHandler GetAllSellPriceCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getAllSellPriceCompleted = (GetAllSellPriceCompletedEventHandler)Delegate.Combine(getAllSellPriceCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getAllSellPriceCompleted = (GetAllSellPriceCompletedEventHandler)Delegate.Remove(getAllSellPriceCompleted, value); }
        }

        /// <remarks/>
        public event CheckCustomerViaRFIDCompletedEventHandler CheckCustomerViaRFIDCompleted {
            // A handler that is a static method has a null target, and Remove then matches it by
            // method alone.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { checkCustomerViaRFIDCompletedHandler = (CheckCustomerViaRFIDCompletedEventHandler)Delegate.Combine(checkCustomerViaRFIDCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { checkCustomerViaRFIDCompletedHandler = (CheckCustomerViaRFIDCompletedEventHandler)Delegate.Remove(checkCustomerViaRFIDCompletedHandler, value); }
        }

        /// <remarks/>
        public event GetCustomerWorkTypeViaCodeCompletedEventHandler GetCustomerWorkTypeViaCodeCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getCustomerWorkTypeViaCodeCompleted = (GetCustomerWorkTypeViaCodeCompletedEventHandler)Delegate.Combine(getCustomerWorkTypeViaCodeCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getCustomerWorkTypeViaCodeCompleted = (GetCustomerWorkTypeViaCodeCompletedEventHandler)Delegate.Remove(getCustomerWorkTypeViaCodeCompleted, value); }
        }

        /// <remarks/>
        public event GetStationGeneralCompletedEventHandler GetStationGeneralCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getStationGeneralCompleted = (GetStationGeneralCompletedEventHandler)Delegate.Combine(getStationGeneralCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getStationGeneralCompleted = (GetStationGeneralCompletedEventHandler)Delegate.Remove(getStationGeneralCompleted, value); }
        }

        /// <remarks/>
        public event GetServerStationIPCompletedEventHandler GetServerStationIPCompleted {
            // These accessors run on whichever thread subscribes. Nothing here switches threads or
            // captures a synchronization context.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getServerStationIPCompletedHandler = (GetServerStationIPCompletedEventHandler)Delegate.Combine(getServerStationIPCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getServerStationIPCompletedHandler = (GetServerStationIPCompletedEventHandler)Delegate.Remove(getServerStationIPCompletedHandler, value); }
        }

        /// <remarks/>
        public event GetLargeImageGoodsListCompletedEventHandler GetLargeImageGoodsListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getLargeImageGoodsListCompletedHandler = (GetLargeImageGoodsListCompletedEventHandler)Delegate.Combine(getLargeImageGoodsListCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getLargeImageGoodsListCompletedHandler = (GetLargeImageGoodsListCompletedEventHandler)Delegate.Remove(getLargeImageGoodsListCompletedHandler, value); }
        }

        /// <remarks/>
        public event AddNewInvoiceV2CompletedEventHandler AddNewInvoiceV2Completed {
            // Combining with a multicast value concatenates its whole list. Adding a delegate that
            // already holds three handlers therefore adds all three, in their order.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { addNewInvoiceV2CompletedHandler = (AddNewInvoiceV2CompletedEventHandler)Delegate.Combine(addNewInvoiceV2CompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { addNewInvoiceV2CompletedHandler = (AddNewInvoiceV2CompletedEventHandler)Delegate.Remove(addNewInvoiceV2CompletedHandler, value); }
        }

        /// <remarks/>
        public event GetALLDifferenceCompletedEventHandler GetALLDifferenceCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getALLDifferenceCompletedHandler = (GetALLDifferenceCompletedEventHandler)Delegate.Combine(getALLDifferenceCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getALLDifferenceCompletedHandler = (GetALLDifferenceCompletedEventHandler)Delegate.Remove(getALLDifferenceCompletedHandler, value); }
        }

        /// <remarks/>
        public event GetAllServePlaceKioskCompletedEventHandler GetAllServePlaceKioskCompleted {
            // Outside this class the event can only be used with += and -=, which call these
            // accessors. The field cannot be assigned or read directly from outside, so every
            // change goes through the lock.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getAllServePlaceKioskCompletedHandler = (GetAllServePlaceKioskCompletedEventHandler)Delegate.Combine(getAllServePlaceKioskCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getAllServePlaceKioskCompletedHandler = (GetAllServePlaceKioskCompletedEventHandler)Delegate.Remove(getAllServePlaceKioskCompletedHandler, value); }
        }

        /// <remarks/>
        public event GetTablesListCompletedEventHandler GetTablesListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getTablesListCompletedHandler = (GetTablesListCompletedEventHandler)Delegate.Combine(getTablesListCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getTablesListCompletedHandler = (GetTablesListCompletedEventHandler)Delegate.Remove(getTablesListCompletedHandler, value); }
        }

        /// <remarks/>
        public event GetTableStatusCompletedEventHandler GetTableStatusCompleted {
            // Adding another event means adding a field of the matching handler type and copying
            // both accessors with their attributes. Dropping Synchronized from only one accessor
            // would let add and remove race.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getTableStatusCompletedHandler = (GetTableStatusCompletedEventHandler)Delegate.Combine(getTableStatusCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getTableStatusCompletedHandler = (GetTableStatusCompletedEventHandler)Delegate.Remove(getTableStatusCompletedHandler, value); }
        }

        /// <remarks/>
        public event GetTableStatusViaSerialCompletedEventHandler GetTableStatusViaSerialCompleted {
            // Example: subscribe a, then remove b, which was never added. The field still holds a,
            // and a later remove of a sets it to null.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getTableStatusViaSerialCompletedHandler = (GetTableStatusViaSerialCompletedEventHandler)Delegate.Combine(getTableStatusViaSerialCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getTableStatusViaSerialCompletedHandler = (GetTableStatusViaSerialCompletedEventHandler)Delegate.Remove(getTableStatusViaSerialCompletedHandler, value); }
        }

        /// <remarks/>
        public event UpdateTableCompletedEventHandler UpdateTableCompleted {
            // A delegate already being invoked keeps its own immutable list. A subscription made
            // while it runs changes only the field, so the new handler is not in that running
            // list.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { updateTableCompletedHandler = (UpdateTableCompletedEventHandler)Delegate.Combine(updateTableCompletedHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { updateTableCompletedHandler = (UpdateTableCompletedEventHandler)Delegate.Remove(updateTableCompletedHandler, value); }
        }

        /// <remarks/>
        public event EmptyTableCompletedEventHandler EmptyTableCompleted {
            // This event follows the same add pattern: a missing or null field is handled by
            // Combine, and the write happens under the instance lock.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { emptyTableCompletedEventHandler = (EmptyTableCompletedEventHandler)Delegate.Combine(emptyTableCompletedEventHandler, value); }
            // Removing here has the same rules as the other events: only the last matching entry
            // goes, and the field becomes null when none remain.
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { emptyTableCompletedEventHandler = (EmptyTableCompletedEventHandler)Delegate.Remove(emptyTableCompletedEventHandler, value); }
        }
    }
}
