Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits Form

#Region "Cheque"
    ''' <summary>
    ''' All is 0, which is also the value an unset field of this type holds.
    ''' </summary>
    Public Enum TreasuryTpe
        All = 0
        Cheque = 1
        Bank = 2
        Cash = 3
        Credit = 4
    End Enum
    ''' <summary>
    ''' Non is 0, the default value of an unset field of this type.
    ''' </summary>
    Public Enum TreasuryStatus
        Non = 0
        Drawn = 1
        Wait = 2
        cashed = 3
        Returned = 4
        Vitiate = 5
        Guarantee = 6
        Spent = 7
        Received = Drawn
        Pending = Wait
        PresentedAtBank = Wait
        CollectedinBank = cashed
        Completed = cashed
    End Enum
#End Region

    ''' <summary>
    ''' Only Cashes has an explicit number, and each later member counts up by one, so Accounts is 2
    ''' and Stuffs is 8. Inserting a member in the middle shifts every value after it. No member
    ''' equals 0, which is the value an unset field of this type holds.
    ''' </summary>
    Public Enum ParentDetailAccount
        Cashes = 1
        Accounts
        Companies
        Customers
        Staff
        CostCenter
        Warehouse
        Stuffs
    End Enum

    ''' <summary>
    ''' Each number is the fixed ledger identifier used for postings, so renumbering a member sends
    ''' postings to a different ledger. Visual Basic accepts two members with the same value without
    ''' error, so a new member needs an unused number. The list skips 5 to 7, 16, 19, 20, 29 and 30.
    ''' </summary>
    Public Enum LedgerID
        LID_Purchase_Inventory = 1                          ' المشتريات المخزنة
        LID_Order = 2                                       ' مشتريات من المصروفات
        LID_Tax_Purchase = 3                                ' Tax Purchase
        LID_Tax_Order = 4                                   ' Tax Order
        LID_Inventory_UnderConstruct = 8                    ' Inventory UnderConstruct
        LID_Cheque_Payable = 9                              ' شيكات دفع
        LID_Cheque_Receivable = 10                          ' شيكات مقبوضة
        LID_Credit_Payable = 11                             ' قروض دفع
        LID_Credit_Receivable = 12                          ' قروض مقبوضة

        LID_Bone_Receivable = 13                            ' سندات مقبوضة

        LID_Cash = 14                                       ' الصندوق
        LID_Account = 15                                    ' الحساب
        LID_MarketingShare = 17                             ' Marketing Share
        LID_MarketingShare_Payable = 18                     ' Marketing Share Payable
        LID_R_Purchase = 21                                 ' مرود المشتريات
        LID_R_Order = 22                                    ' مرود الطلبات
        LID_Cost = 23                                       ' أعباء شرائية خصم + - VAT
        LID_Transportation = 24                             ' أعباء شحنة
        LID_Cost_Waste = 25                                 ' أعباء التلف والسرقات
        LID_Cost_Overhead = 26                              ' أعباء الإنتاج غير مباشر
        LID_Cost_Wages = 27                                 ' أعباء الإنتاج مباشر
        LID_Inventory_Produced = 28                         ' المخزون النهائي والمنتجات

        LID_Basic_Salary = 31                               ' الراتب الأساسي
        LID_Reward_Cost = 32                                ' منحة
        LID_Merit_Cost = 33                                 ' استحقاق
        LID_OverTime_Cost = 34                              ' ساعات اضافيه
        LID_Mission_Cost = 35                               ' مهمة
        LID_RentRebate_Cost = 36                            ' تعويض الايجار
        LID_ChildrenAllowance_Cost = 37                     ' تعويض عن كل طفل
        LID_FreightAllowance_Cost = 38                      ' تعويض النقل
        LID_GroceryRight_Cost = 39                          ' تعويض الاكل
        LID_AdvancePayment_Cost = 40                        ' تسبيق
        LID_Loan_Cost = 41                                  ' الدين لدى العمال
        LID_Insurance23_Cost = 42                           ' Insurance 23 %
        LID_SeverancePay_Cost = 43                          ' Severance Pay
        LID_Else_Cost = 44                                  ' Else Cost
        LID_ComplementaryInsurance_Deduction = 45           ' Complementary Insurance Deduction
        LID_Loan_Deduction = 46                             ' سحب من قبل العمال
        LID_AdvancePayment_Deduction = 47                   ' استقطاع من التسبيقات
        LID_Tax_Deduction = 48                              ' Tax Deduction
        ''' <summary>
        ''' This member is out of numeric order. Its value 62 appears between 48 and 49, so the
        ''' assigned numbers, not the line order, define the ledger.
        ''' </summary>
        LID_Else_Deduction = 62                             ' Else Deduction
        LID_Insurance30 = 49                                ' Insurance 30 %
        LID_NetPay = 50                                     ' مستحقات العمال
        LID_Wage_Cost = 51                                  ' Wage Cost

        LID_Receivable = 52                                 ' مديونية العملاء
        LID_Payable = 53                                    ' مديونية الموردين

        LID_WaittoCash = 54
        LID_Return = 55                                     ' ارجاع
        LID_Vitiate = 56                                    ' ارجاع
        LID_Guarantee_Paid_Cheque = 57                      ' شيك متسلم ضمان
        LID_Guarantee_Give_Cheque = 58                      ' شيك معطى ضمان
        LID_Guarantee_Paid = 59                             ' شيك متسلم ضمان
        LID_Guarantee_Give = 60                             ' شيك معطى ضمان
        LID_Guarantee = 61                                  ' شيك معطى ضمان

        LID_BasicYears_Cost = 63                            ' الراتب القاعدي
        LID_PositionAllowance_Cost = 64                     ' منحة المنصب
        LID_ResponsibilityRighte_Cost = 65                  ' منحة المسؤولية
        LID_Penalty_Deduction = 66                          ' خصم برسم العقوبة
        LID_LeaveBalance_Cost = 67                          ' أيام متبقية
        LID_Order_Official = 68                             ' قيمة المشتريات الرسمية
        LID_Purchase_Inventory_Official = 69                ' شراء المخزون
        LID_FamilyAllowance_Cost = 70                       ' علاوة عائلية
        LID_LowTimeWork_Deduction = 71                      ' خصم مقابل ساعات عمل ناقصة
        LID_Cost_Waste_Repair = 72                          ' Cost Waste Repair

        LID_Cost_Wages_Indirect = 73

        LID_SaleBox = 74                                    ' Sale With Box
        LID_Insurance_Deposit = 75                          ' تأمين مؤقت
        LID_Prereceived = 76                                ' اجمالي قبض مسبق
        LID_Fund = 77                                       ' رأس المال
    End Enum
End Class
End Namespace
