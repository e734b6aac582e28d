Namespace App.DatabaseConfig
''' <summary>
''' The loader's shared state, as its callers use it: the store's print and order flags
''' (MainModule's thePrintType and theOrderSetting under the loader's names), whether the last
''' connection opened, the lines and payroll record of a downloaded payment, and the names of the
''' two known connection failures (MainModule.DBError).
''' </summary>
Module SharedHelpers
    Public Options As OptionFlags
    Public Features As FeatureFlags
    Public IsSaved As Boolean
    Public IsLoaded As Boolean

    Public Structure OptionFlags
        Public ValidateInput, AllowOverride, NotifyOnError, LogDetails, SkipEmpty, RetryOnFailure, CloseOnFinish, ShowProgress As Boolean
        Public CreateBackup, OverwriteExisting, Verbose, DryRun As Boolean
    End Structure

    Public Structure FeatureFlags
        Public ShowTotals, AllowRounding, ShowHeaders, EnableExport, EnableImport, AllowEdits, ShowFooter, AutoSave As Boolean
        Public AllowDelete, ShowHistory, ShowNotes, AllowSorting, AllowFiltering, ApplyDiscount, ApplyTax, UseDefaults As Boolean
        Public ShowWarnings, EnableLogging, UseCache, EnableNotifications, ConfirmOnSave, ShowSummary, [ReadOnly] As Boolean
    End Structure

    Public Class LineItem
        Public Unit, ItemCode, Description, Tag, Owner As String
        Public Rank As Integer
    End Class

    Public Class PayrollSettings
        Public Total, Limit, GrossPay, NetPay, Bonus As Long
        Public Address, PostalCode, Phone, Email, Country, City, Region, Notes, EmployeeName As String
        Public Index, Level, EndMonth, TaxYear As Integer
    End Class

    Public NotInheritable Class LabelOption
        Public Shared ReadOnly Primary As Global.AldaNix.MainModule.DBError = Global.AldaNix.MainModule.DBError.TimeOut
        Public Shared ReadOnly Secondary As Global.AldaNix.MainModule.DBError = Global.AldaNix.MainModule.DBError.ServerNotFound
    End Class
End Module
End Namespace
