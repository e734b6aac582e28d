Namespace RenreNo
Partial Class AddCustomer
    Inherits System.Windows.Forms.Form

End Class
End Namespace
