/*
 * Gives the HeaderService SOAP client proxy one public completion event per remote operation, each
 * backed by a private delegate field of the same handler type. Every add accessor merges the new
 * handler into its field with Delegate.Combine, and every remove accessor takes it out with
 * Delegate.Remove, then writes the resulting new delegate back to the field. All 62 accessors of
 * the 31 events are marked Synchronized, so they serialize on the proxy instance, and concurrent
 * subscribers cannot overwrite each other's update. The events only manage subscriptions: handlers
 * run whenever the delegate held in the matching field is invoked.
 */
namespace IxmeVan.OrderReference {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System;
    using System.Runtime.CompilerServices;
    using System.Xml.Serialization;
    
    
    public partial class HeaderService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// The backing field getValidServePlaceCompletedEventHandler holds the whole invocation
        /// list for this event and stays null until the first handler is added, so any code that
        /// invokes it has to allow for null.
        /// </summary>
        public event GetValidServePlaceCompletedEventHandler GetValidServePlaceCompleted {
            // Synchronized on an instance accessor takes a lock on the HeaderService object
            // itself, so any other code that locks on the same proxy instance will wait on
            // subscriptions here, and subscriptions will wait on it.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getValidServePlaceCompletedEventHandler = (GetValidServePlaceCompletedEventHandler)Delegate.Combine(getValidServePlaceCompletedEventHandler, value); }
            // Delegate.Remove drops the last occurrence of the handler in the list; if the handler
            // was never added the field keeps its old value, and removing the only handler sets
            // the field back to null.
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getValidServePlaceCompletedEventHandler = (GetValidServePlaceCompletedEventHandler)Delegate.Remove(getValidServePlaceCompletedEventHandler, value); }
        }
        /// <summary>
        /// The first seven events, down to GetInventoryGoodCompleted, store their handlers in
        /// fields ending in EventHandler, while every later event uses a field ending in Completed,
        /// so a new event must name its own field explicitly.
        /// </summary>
        public event GetServePlaceCaptionCompletedEventHandler GetServePlaceCaptionCompleted {
            // Delegate.Combine returns a plain Delegate, and the cast is what lets it go back into
            // the typed field; it holds because both operands are always
            // GetServePlaceCaptionCompletedEventHandler values.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getServePlaceCaptionCompletedEventHandler = (GetServePlaceCaptionCompletedEventHandler)Delegate.Combine(getServePlaceCaptionCompletedEventHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getServePlaceCaptionCompletedEventHandler = (GetServePlaceCaptionCompletedEventHandler)Delegate.Remove(getServePlaceCaptionCompletedEventHandler, value); }
        }
        /// <summary>
        /// Subscribing the same handler twice puts it in the list twice: adding h1, h1, h2 gives
        /// [h1, h1, h2], one removal of h1 leaves [h1, h2], and h1 still runs once per invocation
        /// until it is removed again.
        /// </summary>
        public event GetFirstValidServePlaceCompletedEventHandler GetFirstValidServePlaceCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getFirstValidServePlaceCompletedEventHandler = (GetFirstValidServePlaceCompletedEventHandler)Delegate.Combine(getFirstValidServePlaceCompletedEventHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getFirstValidServePlaceCompletedEventHandler = (GetFirstValidServePlaceCompletedEventHandler)Delegate.Remove(getFirstValidServePlaceCompletedEventHandler, value); }
        }
        /// <summary>
        /// Combine builds a new delegate instead of changing the old one, so an invocation that has
        /// already read the field finishes with the list it read, even if this accessor replaces
        /// the field during that call.
        /// </summary>
        public event GetAllServePlaceCompletedEventHandler GetAllServePlaceCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getAllServePlaceCompletedEventHandler = (GetAllServePlaceCompletedEventHandler)Delegate.Combine(getAllServePlaceCompletedEventHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getAllServePlaceCompletedEventHandler = (GetAllServePlaceCompletedEventHandler)Delegate.Remove(getAllServePlaceCompletedEventHandler, value); }
        }
        /// <summary>
        /// Adding null through this accessor leaves checkCustomerCompletedEventHandler unchanged,
        /// because Delegate.Combine with a null second operand returns the first one.
        /// </summary>
        public event CheckCustomerCompletedEventHandler CheckCustomerCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { checkCustomerCompletedEventHandler = (CheckCustomerCompletedEventHandler)Delegate.Combine(checkCustomerCompletedEventHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { checkCustomerCompletedEventHandler = (CheckCustomerCompletedEventHandler)Delegate.Remove(checkCustomerCompletedEventHandler, value); }
        }
        /// <summary>
        /// Handlers in the combined delegate run in the order they were added, and if one throws,
        /// the ones after it in the list are not called for that invocation.
        /// </summary>
        public event GetGoodsListCompletedEventHandler GetGoodsListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getGoodsListCompletedEventHandler = (GetGoodsListCompletedEventHandler)Delegate.Combine(getGoodsListCompletedEventHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getGoodsListCompletedEventHandler = (GetGoodsListCompletedEventHandler)Delegate.Remove(getGoodsListCompletedEventHandler, value); }
        }
        /// <summary>
        /// Each event has its own field and its own handler type, so a handler added here is only
        /// reached through getInventoryGoodCompletedEventHandler and never through the fields of
        /// the other events.
        /// </summary>
        public event GetInventoryGoodCompletedEventHandler GetInventoryGoodCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getInventoryGoodCompletedEventHandler = (GetInventoryGoodCompletedEventHandler)Delegate.Combine(getInventoryGoodCompletedEventHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getInventoryGoodCompletedEventHandler = (GetInventoryGoodCompletedEventHandler)Delegate.Remove(getInventoryGoodCompletedEventHandler, value); }
        }
        /// <summary>
        /// From here on the backing fields drop the EventHandler suffix;
        /// getIntermediateGoodsMojodiCompleted is the field behind
        /// GetIntermediateGoodsMojodiCompleted.
        /// </summary>
        public event GetIntermediateGoodsMojodiCompletedEventHandler GetIntermediateGoodsMojodiCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getIntermediateGoodsMojodiCompleted = (GetIntermediateGoodsMojodiCompletedEventHandler)Delegate.Combine(getIntermediateGoodsMojodiCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getIntermediateGoodsMojodiCompleted = (GetIntermediateGoodsMojodiCompletedEventHandler)Delegate.Remove(getIntermediateGoodsMojodiCompleted, value); }
        }
        /// <summary>
        /// Add and remove for this event share the same lock as every other accessor in the class,
        /// so subscribing here briefly blocks subscriptions to all the other events on the same
        /// proxy.
        /// </summary>
        public event GetAllPocketPCGroupCompletedEventHandler GetAllPocketPCGroupCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getAllPocketPCGroupCompleted = (GetAllPocketPCGroupCompletedEventHandler)Delegate.Combine(getAllPocketPCGroupCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getAllPocketPCGroupCompleted = (GetAllPocketPCGroupCompletedEventHandler)Delegate.Remove(getAllPocketPCGroupCompleted, value); }
        }
        /// <summary>
        /// Both accessors read and write getTablesInfoListCompleted in one locked step; without
        /// Synchronized, two threads adding at once could each combine the same old list and one
        /// handler would be lost.
        /// </summary>
        public event GetTablesInfoListCompletedEventHandler GetTablesInfoListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getTablesInfoListCompleted = (GetTablesInfoListCompletedEventHandler)Delegate.Combine(getTablesInfoListCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getTablesInfoListCompleted = (GetTablesInfoListCompletedEventHandler)Delegate.Remove(getTablesInfoListCompleted, value); }
        }
        /// <summary>
        /// The proxy instance is the only owner of addNewInvoiceCompleted; handlers added here stay
        /// referenced by the proxy until they are removed.
        /// </summary>
        public event AddNewInvoiceCompletedEventHandler AddNewInvoiceCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { addNewInvoiceCompleted = (AddNewInvoiceCompletedEventHandler)Delegate.Combine(addNewInvoiceCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { addNewInvoiceCompleted = (AddNewInvoiceCompletedEventHandler)Delegate.Remove(addNewInvoiceCompleted, value); }
        }
        /// <summary>
        /// Removal compares delegates by target and method, so passing a new delegate built from
        /// the same instance method removes a subscription that was added earlier.
        /// </summary>
        public event UpdateInvoiceCompletedEventHandler UpdateInvoiceCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { updateInvoiceCompleted = (UpdateInvoiceCompletedEventHandler)Delegate.Combine(updateInvoiceCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { updateInvoiceCompleted = (UpdateInvoiceCompletedEventHandler)Delegate.Remove(updateInvoiceCompleted, value); }
        }
        /// <summary>
        /// The backing field getFactorNoTempNoCompleted leaves out the underscore that appears in
        /// the event name GetFactorNo_TempNoCompleted.
        /// </summary>
        public event GetFactorNo_TempNoCompletedEventHandler GetFactorNo_TempNoCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getFactorNoTempNoCompleted = (GetFactorNo_TempNoCompletedEventHandler)Delegate.Combine(getFactorNoTempNoCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getFactorNoTempNoCompleted = (GetFactorNo_TempNoCompletedEventHandler)Delegate.Remove(getFactorNoTempNoCompleted, value); }
        }
        /// <summary>
        /// GetInvoicesListCompleted and GetInvoicesListHotelCompleted below are separate events
        /// with separate fields, so a handler added to one never receives the results raised
        /// through the other.
        /// </summary>
        public event GetInvoicesListCompletedEventHandler GetInvoicesListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getInvoicesListCompleted = (GetInvoicesListCompletedEventHandler)Delegate.Combine(getInvoicesListCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getInvoicesListCompleted = (GetInvoicesListCompletedEventHandler)Delegate.Remove(getInvoicesListCompleted, value); }
        }
        /// <summary>
        /// The field getInvoicesListHotelCompleted follows the same Combine and Remove pattern as
        /// the plain invoice list event, with its own handler type.
        /// </summary>
        public event GetInvoicesListHotelCompletedEventHandler GetInvoicesListHotelCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getInvoicesListHotelCompleted = (GetInvoicesListHotelCompletedEventHandler)Delegate.Combine(getInvoicesListHotelCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getInvoicesListHotelCompleted = (GetInvoicesListHotelCompletedEventHandler)Delegate.Remove(getInvoicesListHotelCompleted, value); }
        }
        /// <summary>
        /// BalanceInvoiceCompleted here and BalanceFactorsCompleted further down are independent
        /// events; their fields are not shared.
        /// </summary>
        public event BalanceInvoiceCompletedEventHandler BalanceInvoiceCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { balanceInvoiceCompleted = (BalanceInvoiceCompletedEventHandler)Delegate.Combine(balanceInvoiceCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { balanceInvoiceCompleted = (BalanceInvoiceCompletedEventHandler)Delegate.Remove(balanceInvoiceCompleted, value); }
        }
        /// <summary>
        /// Removing a handler from returnInvoiceCompleted while an invocation is running does not
        /// stop that invocation from calling it, because the running call uses the list it read
        /// before the removal.
        /// </summary>
        public event ReturnInvoiceCompletedEventHandler ReturnInvoiceCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { returnInvoiceCompleted = (ReturnInvoiceCompletedEventHandler)Delegate.Combine(returnInvoiceCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { returnInvoiceCompleted = (ReturnInvoiceCompletedEventHandler)Delegate.Remove(returnInvoiceCompleted, value); }
        }
        /// <summary>
        /// Like every accessor here, these write only getInvoiceCompleted and leave the other
        /// fields untouched.
        /// </summary>
        public event GetInvoiceCompletedEventHandler GetInvoiceCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getInvoiceCompleted = (GetInvoiceCompletedEventHandler)Delegate.Combine(getInvoiceCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getInvoiceCompleted = (GetInvoiceCompletedEventHandler)Delegate.Remove(getInvoiceCompleted, value); }
        }
        /// <summary>
        /// The field getFinishedGoodsAddModeCompleted drops both underscores of
        /// Get_FinishedGoods_AddModeCompleted, and the edit-mode event below follows the same rule.
        /// </summary>
        public event Get_FinishedGoods_AddModeCompletedEventHandler Get_FinishedGoods_AddModeCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getFinishedGoodsAddModeCompleted = (Get_FinishedGoods_AddModeCompletedEventHandler)Delegate.Combine(getFinishedGoodsAddModeCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getFinishedGoodsAddModeCompleted = (Get_FinishedGoods_AddModeCompletedEventHandler)Delegate.Remove(getFinishedGoodsAddModeCompleted, value); }
        }
        /// <summary>
        /// The add-mode and edit-mode events are separate, so a handler that has to see both
        /// results must be added to each event.
        /// </summary>
        public event Get_FinishedGoods_EditModeCompletedEventHandler Get_FinishedGoods_EditModeCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getFinishedGoodsEditModeCompleted = (Get_FinishedGoods_EditModeCompletedEventHandler)Delegate.Combine(getFinishedGoodsEditModeCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getFinishedGoodsEditModeCompleted = (Get_FinishedGoods_EditModeCompletedEventHandler)Delegate.Remove(getFinishedGoodsEditModeCompleted, value); }
        }
        /// <summary>
        /// The handler type here, BalanceFactorsCompletedEventHandler, must match the field
        /// exactly, because Delegate.Combine throws if it is given delegates of different types.
        /// </summary>
        public event BalanceFactorsCompletedEventHandler BalanceFactorsCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { balanceFactorsCompleted = (BalanceFactorsCompletedEventHandler)Delegate.Combine(balanceFactorsCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { balanceFactorsCompleted = (BalanceFactorsCompletedEventHandler)Delegate.Remove(balanceFactorsCompleted, value); }
        }
        /// <summary>
        /// insertHistoryBatchCompleted backs InsertHistory_BatchCompleted, again without the
        /// underscore in the field name.
        /// </summary>
        public event InsertHistory_BatchCompletedEventHandler InsertHistory_BatchCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { insertHistoryBatchCompleted = (InsertHistory_BatchCompletedEventHandler)Delegate.Combine(insertHistoryBatchCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { insertHistoryBatchCompleted = (InsertHistory_BatchCompletedEventHandler)Delegate.Remove(insertHistoryBatchCompleted, value); }
        }
        /// <summary>
        /// Removing a handler that was added twice takes only one copy out, so code that subscribes
        /// more than once must unsubscribe the same number of times before getPrintInfoCompleted
        /// returns to null.
        /// </summary>
        public event GetPrintInfoCompletedEventHandler GetPrintInfoCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getPrintInfoCompleted = (GetPrintInfoCompletedEventHandler)Delegate.Combine(getPrintInfoCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getPrintInfoCompleted = (GetPrintInfoCompletedEventHandler)Delegate.Remove(getPrintInfoCompleted, value); }
        }
        /// <summary>
        /// InsertPrintHistoryCompleted and SendPrintCompleted below each keep their own list, even
        /// though both concern printing.
        /// </summary>
        public event InsertPrintHistoryCompletedEventHandler InsertPrintHistoryCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { insertPrintHistoryCompleted = (InsertPrintHistoryCompletedEventHandler)Delegate.Combine(insertPrintHistoryCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { insertPrintHistoryCompleted = (InsertPrintHistoryCompletedEventHandler)Delegate.Remove(insertPrintHistoryCompleted, value); }
        }
        /// <summary>
        /// When the last handler is removed, sendPrintCompleted goes back to null rather than to an
        /// empty delegate.
        /// </summary>
        public event SendPrintCompletedEventHandler SendPrintCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { sendPrintCompleted = (SendPrintCompletedEventHandler)Delegate.Combine(sendPrintCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { sendPrintCompleted = (SendPrintCompletedEventHandler)Delegate.Remove(sendPrintCompleted, value); }
        }
        /// <summary>
        /// The lock only covers add and remove; code that reads getRoundPriceCompleted to invoke it
        /// takes no lock from these accessors.
        /// </summary>
        public event GetRoundPriceCompletedEventHandler GetRoundPriceCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getRoundPriceCompleted = (GetRoundPriceCompletedEventHandler)Delegate.Combine(getRoundPriceCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getRoundPriceCompleted = (GetRoundPriceCompletedEventHandler)Delegate.Remove(getRoundPriceCompleted, value); }
        }
        /// <summary>
        /// getTaxDutyCompleted follows the same pattern of one field, one handler type and one lock
        /// as the events above.
        /// </summary>
        public event GetTaxDutyCompletedEventHandler GetTaxDutyCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getTaxDutyCompleted = (GetTaxDutyCompletedEventHandler)Delegate.Combine(getTaxDutyCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getTaxDutyCompleted = (GetTaxDutyCompletedEventHandler)Delegate.Remove(getTaxDutyCompleted, value); }
        }
        /// <summary>
        /// GetInvoiceDetailCompleted is separate from GetInvoiceCompleted above, with its own field
        /// and handler type.
        /// </summary>
        public event GetInvoiceDetailCompletedEventHandler GetInvoiceDetailCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getInvoiceDetailCompleted = (GetInvoiceDetailCompletedEventHandler)Delegate.Combine(getInvoiceDetailCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getInvoiceDetailCompleted = (GetInvoiceDetailCompletedEventHandler)Delegate.Remove(getInvoiceDetailCompleted, value); }
        }
        /// <summary>
        /// Adding the same handler to getGoodDifferenceCompleted from two threads at once still
        /// leaves two copies in the list, because each add is applied in turn under the lock.
        /// </summary>
        public event GetGoodDifferenceCompletedEventHandler GetGoodDifferenceCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getGoodDifferenceCompleted = (GetGoodDifferenceCompletedEventHandler)Delegate.Combine(getGoodDifferenceCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getGoodDifferenceCompleted = (GetGoodDifferenceCompletedEventHandler)Delegate.Remove(getGoodDifferenceCompleted, value); }
        }
        /// <summary>
        /// The GetPerInfoCompleted handler type, as it stands, decides the signature that every
        /// handler added here must have.
        /// </summary>
        public event GetPerInfoCompletedEventHandler GetPerInfoCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getPerInfoCompleted = (GetPerInfoCompletedEventHandler)Delegate.Combine(getPerInfoCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getPerInfoCompleted = (GetPerInfoCompletedEventHandler)Delegate.Remove(getPerInfoCompleted, value); }
        }
        /// <summary>
        /// The last event, GetCurrentAccountYearCompleted, is backed by
        /// getCurrentAccountYearCompleted; a new event added after it needs both of its accessors
        /// marked Synchronized so that they share the lock used by the others.
        /// </summary>
        public event GetCurrentAccountYearCompletedEventHandler GetCurrentAccountYearCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { getCurrentAccountYearCompleted = (GetCurrentAccountYearCompletedEventHandler)Delegate.Combine(getCurrentAccountYearCompleted, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { getCurrentAccountYearCompleted = (GetCurrentAccountYearCompletedEventHandler)Delegate.Remove(getCurrentAccountYearCompleted, value); }
        }
    }
}
