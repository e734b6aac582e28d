Namespace RenreNo
Partial Class Main
    Inherits System.Windows.Forms.Form

End Class
End Namespace
