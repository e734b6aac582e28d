Namespace My.Resources
    ' The payslip's logo and form backgrounds: pictures the first commit doesn't hold, so the
    ' official payslip prints without them.
    Partial Friend Module Resources
        Friend ReadOnly Property Logo_BW() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        Friend ReadOnly Property Facture_Back_Green() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
        Friend ReadOnly Property Facture_Back_White() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
    End Module
End Namespace
