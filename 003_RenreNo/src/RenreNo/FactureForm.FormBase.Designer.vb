Namespace RenreNo
Partial Class FactureForm
    Inherits System.Windows.Forms.Form


End Class
End Namespace
