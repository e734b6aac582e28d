namespace IxmeVan.OrderReference {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Runtime.CompilerServices;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    using System.Web.Services;

    public partial class HeaderService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        public event GetCurrentDateCompletedEventHandler GetCurrentDateCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getCurrentDateCompleted = (GetCurrentDateCompletedEventHandler)Delegate.Combine(getCurrentDateCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getCurrentDateCompleted = (GetCurrentDateCompletedEventHandler)Delegate.Remove(getCurrentDateCompleted, value);
            }
        }
        
        public event GetCurrentBranchCompletedEventHandler GetCurrentBranchCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getCurrentBranchCompleted = (GetCurrentBranchCompletedEventHandler)Delegate.Combine(getCurrentBranchCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getCurrentBranchCompleted = (GetCurrentBranchCompletedEventHandler)Delegate.Remove(getCurrentBranchCompleted, value);
            }
        }
        
        public event GetStationCompletedEventHandler GetStationCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getStationCompleted = (GetStationCompletedEventHandler)Delegate.Combine(getStationCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getStationCompleted = (GetStationCompletedEventHandler)Delegate.Remove(getStationCompleted, value);
            }
        }
        
        public event GetFormAccessCompletedEventHandler GetFormAccessCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getFormAccessCompleted = (GetFormAccessCompletedEventHandler)Delegate.Combine(getFormAccessCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getFormAccessCompleted = (GetFormAccessCompletedEventHandler)Delegate.Remove(getFormAccessCompleted, value);
            }
        }
        
        public event GetTaxDutyDefaultCompletedEventHandler GetTaxDutyDefaultCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getTaxDutyDefaultCompleted = (GetTaxDutyDefaultCompletedEventHandler)Delegate.Combine(getTaxDutyDefaultCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getTaxDutyDefaultCompleted = (GetTaxDutyDefaultCompletedEventHandler)Delegate.Remove(getTaxDutyDefaultCompleted, value);
            }
        }
        
        public event GetAllInvoicesListCompletedEventHandler GetAllInvoicesListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getAllInvoicesListCompleted = (GetAllInvoicesListCompletedEventHandler)Delegate.Combine(getAllInvoicesListCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getAllInvoicesListCompleted = (GetAllInvoicesListCompletedEventHandler)Delegate.Remove(getAllInvoicesListCompleted, value);
            }
        }
        
        public event GetAllTableInvoicesListCompletedEventHandler GetAllTableInvoicesListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getAllTableInvoicesListCompleted = (GetAllTableInvoicesListCompletedEventHandler)Delegate.Combine(getAllTableInvoicesListCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getAllTableInvoicesListCompleted = (GetAllTableInvoicesListCompletedEventHandler)Delegate.Remove(getAllTableInvoicesListCompleted, value);
            }
        }
        
        public event GetAllPaykInvoicesListCompletedEventHandler GetAllPaykInvoicesListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getAllPaykInvoicesListCompleted = (GetAllPaykInvoicesListCompletedEventHandler)Delegate.Combine(getAllPaykInvoicesListCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getAllPaykInvoicesListCompleted = (GetAllPaykInvoicesListCompletedEventHandler)Delegate.Remove(getAllPaykInvoicesListCompleted, value);
            }
        }
        
        public event GetFactorDetailCompletedEventHandler GetFactorDetailCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getFactorDetailCompleted = (GetFactorDetailCompletedEventHandler)Delegate.Combine(getFactorDetailCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getFactorDetailCompleted = (GetFactorDetailCompletedEventHandler)Delegate.Remove(getFactorDetailCompleted, value);
            }
        }
        
        public event GetFactorPeymentDetailCompletedEventHandler GetFactorPeymentDetailCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getFactorPeymentDetailCompleted = (GetFactorPeymentDetailCompletedEventHandler)Delegate.Combine(getFactorPeymentDetailCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getFactorPeymentDetailCompleted = (GetFactorPeymentDetailCompletedEventHandler)Delegate.Remove(getFactorPeymentDetailCompleted, value);
            }
        }
        
        public event GetFactorHistoryDetailCompletedEventHandler GetFactorHistoryDetailCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getFactorHistoryDetailCompleted = (GetFactorHistoryDetailCompletedEventHandler)Delegate.Combine(getFactorHistoryDetailCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getFactorHistoryDetailCompleted = (GetFactorHistoryDetailCompletedEventHandler)Delegate.Remove(getFactorHistoryDetailCompleted, value);
            }
        }
        
        public event GetCashInvoicesListCompletedEventHandler GetCashInvoicesListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getCashInvoicesListCompleted = (GetCashInvoicesListCompletedEventHandler)Delegate.Combine(getCashInvoicesListCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getCashInvoicesListCompleted = (GetCashInvoicesListCompletedEventHandler)Delegate.Remove(getCashInvoicesListCompleted, value);
            }
        }
        
        public event GetAllUserCompletedEventHandler GetAllUserCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getAllUserCompleted = (GetAllUserCompletedEventHandler)Delegate.Combine(getAllUserCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getAllUserCompleted = (GetAllUserCompletedEventHandler)Delegate.Remove(getAllUserCompleted, value);
            }
        }
        
        public event GetAllBranchCompletedEventHandler GetAllBranchCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getAllBranchCompleted = (GetAllBranchCompletedEventHandler)Delegate.Combine(getAllBranchCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getAllBranchCompleted = (GetAllBranchCompletedEventHandler)Delegate.Remove(getAllBranchCompleted, value);
            }
        }
        
        public event GetAllStationCompletedEventHandler GetAllStationCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getAllStationCompleted = (GetAllStationCompletedEventHandler)Delegate.Combine(getAllStationCompleted, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getAllStationCompleted = (GetAllStationCompletedEventHandler)Delegate.Remove(getAllStationCompleted, value);
            }
        }
        
        public event GetPreviousFactorsListCompletedEventHandler GetPreviousFactorsListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getPreviousFactorsListCompletedHandler = (GetPreviousFactorsListCompletedEventHandler)Delegate.Combine(getPreviousFactorsListCompletedHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getPreviousFactorsListCompletedHandler = (GetPreviousFactorsListCompletedEventHandler)Delegate.Remove(getPreviousFactorsListCompletedHandler, value);
            }
        }
        
        public event GetAllEditInvoicesListCompletedEventHandler GetAllEditInvoicesListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getAllEditInvoicesListCompletedHandler = (GetAllEditInvoicesListCompletedEventHandler)Delegate.Combine(getAllEditInvoicesListCompletedHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getAllEditInvoicesListCompletedHandler = (GetAllEditInvoicesListCompletedEventHandler)Delegate.Remove(getAllEditInvoicesListCompletedHandler, value);
            }
        }
        
        public event GetPreviousFactorDetailCompletedEventHandler GetPreviousFactorDetailCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getPreviousFactorDetailCompletedHandler = (GetPreviousFactorDetailCompletedEventHandler)Delegate.Combine(getPreviousFactorDetailCompletedHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getPreviousFactorDetailCompletedHandler = (GetPreviousFactorDetailCompletedEventHandler)Delegate.Remove(getPreviousFactorDetailCompletedHandler, value);
            }
        }
        
        public event GetEditedFactorsPriceCompletedEventHandler GetEditedFactorsPriceCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getEditedFactorsPriceCompletedHandler = (GetEditedFactorsPriceCompletedEventHandler)Delegate.Combine(getEditedFactorsPriceCompletedHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getEditedFactorsPriceCompletedHandler = (GetEditedFactorsPriceCompletedEventHandler)Delegate.Remove(getEditedFactorsPriceCompletedHandler, value);
            }
        }
        
        public event CheckCustomerViaCodeCompletedEventHandler CheckCustomerViaCodeCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                checkCustomerViaCodeCompletedHandler = (CheckCustomerViaCodeCompletedEventHandler)Delegate.Combine(checkCustomerViaCodeCompletedHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                checkCustomerViaCodeCompletedHandler = (CheckCustomerViaCodeCompletedEventHandler)Delegate.Remove(checkCustomerViaCodeCompletedHandler, value);
            }
        }
        
        public event GetAllPeykCompletedEventHandler GetAllPeykCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getAllPeykCompletedHandler = (GetAllPeykCompletedEventHandler)Delegate.Combine(getAllPeykCompletedHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getAllPeykCompletedHandler = (GetAllPeykCompletedEventHandler)Delegate.Remove(getAllPeykCompletedHandler, value);
            }
        }
        
        public event CheckCustomerViaRoomNoCompletedEventHandler CheckCustomerViaRoomNoCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                checkCustomerViaRoomNoCompletedHandler = (CheckCustomerViaRoomNoCompletedEventHandler)Delegate.Combine(checkCustomerViaRoomNoCompletedHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                checkCustomerViaRoomNoCompletedHandler = (CheckCustomerViaRoomNoCompletedEventHandler)Delegate.Remove(checkCustomerViaRoomNoCompletedHandler, value);
            }
        }
        
        public event GetAllPersonCompletedEventHandler GetAllPersonCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                GetAllPersonCompleted2 = (GetAllPersonCompletedEventHandler)Delegate.Combine(GetAllPersonCompleted2, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                GetAllPersonCompleted2 = (GetAllPersonCompletedEventHandler)Delegate.Remove(GetAllPersonCompleted2, value);
            }
        }
        
        public event CheckPersonViaCodeCompletedEventHandler CheckPersonViaCodeCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                CheckPersonViaCodeCompleted2 = (CheckPersonViaCodeCompletedEventHandler)Delegate.Combine(CheckPersonViaCodeCompleted2, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                CheckPersonViaCodeCompleted2 = (CheckPersonViaCodeCompletedEventHandler)Delegate.Remove(CheckPersonViaCodeCompleted2, value);
            }
        }
        
        public event CheckRoomViaCustomerCompletedEventHandler CheckRoomViaCustomerCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                CheckRoomViaCustomerCompleted2 = (CheckRoomViaCustomerCompletedEventHandler)Delegate.Combine(CheckRoomViaCustomerCompleted2, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                CheckRoomViaCustomerCompleted2 = (CheckRoomViaCustomerCompletedEventHandler)Delegate.Remove(CheckRoomViaCustomerCompleted2, value);
            }
        }
        
        public event GetManagerInformationCompletedEventHandler GetManagerInformationCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                GetManagerInformationCompleted2 = (GetManagerInformationCompletedEventHandler)Delegate.Combine(GetManagerInformationCompleted2, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                GetManagerInformationCompleted2 = (GetManagerInformationCompletedEventHandler)Delegate.Remove(GetManagerInformationCompleted2, value);
            }
        }
        
        public event InsertUserHistoryCompletedEventHandler InsertUserHistoryCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                InsertUserHistoryCompleted2 = (InsertUserHistoryCompletedEventHandler)Delegate.Combine(InsertUserHistoryCompleted2, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                InsertUserHistoryCompleted2 = (InsertUserHistoryCompletedEventHandler)Delegate.Remove(InsertUserHistoryCompleted2, value);
            }
        }
        
        public event GetUserHistoryListCompletedEventHandler GetUserHistoryListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                GetUserHistoryListCompleted2 = (GetUserHistoryListCompletedEventHandler)Delegate.Combine(GetUserHistoryListCompleted2, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                GetUserHistoryListCompleted2 = (GetUserHistoryListCompletedEventHandler)Delegate.Remove(GetUserHistoryListCompleted2, value);
            }
        }
        
        public event GetRefferedFactorsListCompletedEventHandler GetRefferedFactorsListCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                GetRefferedFactorsListCompleted2 = (GetRefferedFactorsListCompletedEventHandler)Delegate.Combine(GetRefferedFactorsListCompleted2, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                GetRefferedFactorsListCompleted2 = (GetRefferedFactorsListCompletedEventHandler)Delegate.Remove(GetRefferedFactorsListCompleted2, value);
            }
        }
        
        public event GetMiladiDateCompletedEventHandler GetMiladiDateCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                GetMiladiDateCompleted2 = (GetMiladiDateCompletedEventHandler)Delegate.Combine(GetMiladiDateCompleted2, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                GetMiladiDateCompleted2 = (GetMiladiDateCompletedEventHandler)Delegate.Remove(GetMiladiDateCompleted2, value);
            }
        }
        
        public event GetOrgNameCompletedEventHandler GetOrgNameCompleted {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                getOrgNameCompletedHandler = (GetOrgNameCompletedEventHandler)Delegate.Combine(getOrgNameCompletedHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                getOrgNameCompletedHandler = (GetOrgNameCompletedEventHandler)Delegate.Remove(getOrgNameCompletedHandler, value);
            }
        }
    }
}
