Namespace My
    ''' <summary>
    ''' The texts the order's pages name as resources: the sources their errors are logged under
    ''' and the message of a day's orders running out.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property ShopEndFunctionName As String = "ShopEnd_Down"
        Friend ReadOnly Property theConfirmPageApproveDown As String = "theConfirmPage_ApproveDown"
        Friend ReadOnly Property theConfirmPageDesc As String = "theConfirmPage_DenyDown"
        Friend ReadOnly Property ErrorDesc As String = "خطا"
        Friend ReadOnly Property NumberOrderMoreThanLimit As String = "مبلغ سفارش از حد مجاز بیشتر است"
    End Module
End Namespace
