Namespace RenreNo
Partial Public Class AddDocs
    Inherits System.Windows.Forms.Form

End Class
End Namespace
