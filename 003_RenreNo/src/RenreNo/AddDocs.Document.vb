' Nests inside the AddDocs form a plain value structure that groups one document's identifiers,
' numbers, dates, description and recorder and verifier IDs.
Namespace RenreNo
Partial Public Class AddDocs
	Inherits Form

	''' <summary>
	''' Assigning a Document copies its fields, but the array fields still refer to the same arrays.
	''' </summary>
	Public Structure Document
		Public ID As Guid
		Public IDs As Guid()
		Public Number As Integer
		Public Numbers As Integer()
		Public RegDates As Integer()
		Public RegDate As Integer
		Public Description As String
		Public ReffrenceNumber As Integer
		Public RecordDate As Integer
		Public VerifyDate As Integer
		Public RecorderID As Integer
		Public VerifierID As Integer
	End Structure

End Class
End Namespace
