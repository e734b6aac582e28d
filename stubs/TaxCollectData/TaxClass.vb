' Stand-in for the tax terminal's library (TaxCollectData.Library), which can't be had here: only
' what the invoice editor calls, the field names of a tax invoice record, which the program's
' invoices table keeps as its columns of the same names.
Namespace Library
    Public NotInheritable Class TaxClass
        Private Sub New()
        End Sub

        ''' <summary>The fields of a tax invoice: number_name.</summary>
        Public Enum Fields
            Fi_9_TrackingCode = 9
            Fi_29_FactureId = 29
            Fi_148_OfficialNumber = 148
            Fi_148_OfficialDate = 1148
            Fi_196_AccountingTrakingCode = 196
            Fi_197_CommentText = 197
            Fi_205_Tracking_transform = 205
            Fi_207_TransformTypeId = 207
            Fi_209_OldFactureId = 209
            Fi_210_OldFactureTrackingCode = 210
            Fi_211_OldFactureDeatailId = 211
            Fi_212_OldFactureReceiptId = 212
            Fi_213_OldFactureReceiptTrackingCode = 213
            Fi_214_OldFactureTransformTypeId = 214
            Fi_215_MainFactureId = 215
            Fi_219_VAT_No = 219
            Fi_220_CustomerVat = 220
        End Enum
    End Class
End Namespace
