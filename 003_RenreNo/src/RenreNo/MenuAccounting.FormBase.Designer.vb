Namespace RenreNo
Partial Class MenuAccounting
    Inherits System.Windows.Forms.Form


End Class
End Namespace
