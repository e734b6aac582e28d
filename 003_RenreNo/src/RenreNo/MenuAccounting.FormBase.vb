Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

End Class
End Namespace
