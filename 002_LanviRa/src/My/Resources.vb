' My.Resources of this library: the one image the print classes read, Hand (the hand mark of a
' receipt and of PrintDGVCopy's ShowHand). No image ships with the code: it is a blank placeholder.
Namespace My.Resources
    Friend Module Resources
        Friend ReadOnly Property Hand As Bitmap
            Get
                Return New Bitmap(32, 32)
            End Get
        End Property
    End Module
End Namespace
