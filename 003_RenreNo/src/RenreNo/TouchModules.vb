' What the touch order screen (TouchView) and its payment (SetPayBill, ComplexPayBill, SelectedOrder,
' ChangePayment, SMSOrder) call and no file of the project holds, written from their callers with
' only the members they use.
Namespace RenreNo
    ''' <summary>A bespoke option on a basket line: its id, name and price.</summary>
    Public Class Bespokens
        Public Id As Integer
        Public Name As String
        Public Price As Decimal
    End Class

    ''' <summary>An extra (factor) of a basket line: its text, amount and price.</summary>
    Public Structure BillFactorItem
        Public cf_Factor As String
        Public cf_Amount As Decimal
        Public cf_Price As Decimal
    End Structure

    ''' <summary>A bespoke option already chosen for a basket line.</summary>
    Public Class NomenclatureSubBase
        Public NomenclatureID As Integer
    End Class

    Namespace TreatyBO
        ''' <summary>A goods category of the restaurant list (TouchView keeps a list of them; no code reads one).</summary>
        Public Class FactorCategoryBO
        End Class
    End Namespace
    ''' <summary>
    ''' The names of the invoice and order tables and their columns as SelectedOrder writes them into
    ''' its queries: each name is the member's own (clsScriptGenerator.UserTables.T_OrderMain.ToString
    ''' gives T_OrderMain).
    ''' </summary>
    Public NotInheritable Class clsScriptGenerator
        Public Const Param8 As String = "Param8"
        Public Const PayID As String = "PayID"
        Public Enum UserTables
            T_TouristAffairs
            T_SellTable
            T_WasteTable
            T_FactureTable
            T_Quality
            T_CustomerCardContract
            T_CustomerCardMainInformation_1
            T_Personels
            T_BasicData
            T_BasicData_1
            T_BasicData_2
            T_OrderMain
            T_BasicData2
            T_BasicData1
            T_SelltableMain
            T_OfficialFacture
            T_Delivery
            T_BasicData3
            T_CourierTae
            T_ExitOrderTable
            T_FactureMain
        End Enum
        Public Enum TouristAffairs
            OrderMainID
            OrderType
            BuyFrom
        End Enum
        Public Enum SellTable
            ReceiptZoneID
        End Enum
        Public Enum WasteTable
            ReceiptZoneID
            ReceiptCreationDate
            StartDate
            Currency_9
            Date_8
            Comment
            TotalPrice
            TotalPriceCash
            TotalPriceCredit
            TaxCost
            OrderTypeID
            Param19
            CustomerReceiptStatusID
            PersonalIDorKioskID
            PartnerCompanyTypeLevelID
        End Enum
        Public Enum Delivery
            OrderID
            PaymentCustomerID
        End Enum
        Public Enum FactureTable
            ReceiptNo
        End Enum
        Public Enum OfficialFacture
            Weight
            ProductName
            Quantity
            CodeNumber
            MonthCount
            Deliver
            Consignee
            TaxCost
            Date_10
            Date_11
            param14
            Expire
            MalekType
            SellerNationalCode
            Param19
            Version
            ID
            PaymentStatus
            PersonalIDorKioskID
            PartnerCompanyTypeLevelID
            TaxStatus
            Param1
        End Enum
        Public Enum Quality
            Factur_ID
        End Enum
        Public Enum CustomerCardContract
            ContractID
            ID
            ReceiptCreationDate
            StartDate
            param14
            Date_10
            Comment
            tel1
            tel2
            tel3
            tel4
            Param19
            ContractFromReceiptStatus
            PersonalIDorKioskIDx
            ForWhomJuridicalType
            BonafideRequired
        End Enum
        Public Enum OrderMain
            PayType
            PartnerCompanyNationalCode
            PersonalIDorKioskNationalCode
            PersonalIDorKioskID
            ReceiptCreationDate
            StartDate
            Currency_9
            Date_8
            Comment
            TotalPrice
            TotalPriceCash
            TotalPriceCredit
            TaxCost
            OrderTypeID
            Param19
            Profit
            CourierName
            CustomerReceiptStatusID
            SellFactureNoReg
            ID
        End Enum
        Public Enum PayType
            PayAmount
        End Enum
        Public Enum Personels
            PersonID
            PersonName
        End Enum
        Public Enum BasicData
            ParentID
            Title
            ID
        End Enum
        Public Enum SelltableMain
            ReceiptType
            ReceiptID
            ReceiptCreationDate
            StartDate
            Currency_9
            Date_8
            Comment
            TotalPrice
            TotalPriceCash
            TotalPriceCredit
            TaxCost
            OrderTypeID
            Param19
            Profit
            CustomerReceiptStatusID
            PersonalIDorKioskID
            PartnerCompanyTypeLevelID
            ReceiptZoneID
        End Enum
        Public Enum CourierTae
            order_id
            fromname
            fromtel
        End Enum
        Public Enum ExitOrderTable
            OrderID
        End Enum
        Public Enum FactureMain
            ReceiptNo
        End Enum
    End Class
End Namespace
