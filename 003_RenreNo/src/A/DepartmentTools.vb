' Shared helpers for a print workflow: reading a JSON print configuration into the shared ThisPage
' flags, building QR code images, loading pictures from an Img folder and filling two lookup
' tables. LoadPrintSettings turns JSON into XML and sets one pair of ThisPage flags (print it,
' print it separately) per recognised item name. FillStateTable and FillResultTable build new
' DataTables each time they run and replace StateTable and ResultTable. Mode supplies the mode
' strings CreateQRCode compares against, and PrintItem carries the same QR settings (Mode_Name,
' Version, Correct, Size) next to a person's details.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports LanviRa.Lib
Imports TaxCollectData.Library
Imports ThoughtWorks.QRCode.Codec
Imports Newtonsoft.Json
Imports System.Xml

Namespace A
Partial Module DepartmentTools

    ''' <summary>
    ''' Holds the flag pairs that LoadPrintSettings writes: whether a field is printed, and whether
    ''' it is printed separately.
    ''' </summary>
    Public ThisPage As ThisPageEntities
    ''' <summary>
    ''' Both tables have a text column Fname and a Byte code column Exist.
    ''' </summary>
    Public StateTable As DataTable
    Public ResultTable As DataTable

    ''' <summary>
    ''' Keeps the tens and scales the units digit by 10/6; 25 gives 20 + 50/6 = 28.33..., and 7
    ''' gives 11.67. The "/" yields a Double, which is then converted to Decimal.
    ''' </summary>
    Public Function ConvertToDecimalTime(Newsec As Integer) As Decimal
        Return New Decimal((Newsec \ 10) * 10 + ((Newsec Mod 10) * 10) / 6)
    End Function

    Public Function GetImage(FileName As String) As Object
        ' The pictures are in the Img folder beside the program. A missing file returns Nothing.
        If File.Exists(Path.Combine(My.Application.Info.DirectoryPath, "Img", FileName)) Then
            ' Image.FromFile keeps the file open until the returned image is disposed.
            Return Image.FromFile(Path.Combine(My.Application.Info.DirectoryPath, "Img", FileName))
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Every flag is cleared first, so an input that is rejected or lists nothing leaves all fields
    ''' switched off.
    ''' </summary>
    Public Function LoadPrintSettings(Json As String) As Boolean
        ThisPage.IsAge = False
        ThisPage.IsFullName = False
        ThisPage.IsFatherName = False
        ThisPage.IsMobile = False
        ThisPage.IsMelliCode = False
        ThisPage.IsImmitation = False
        ThisPage.IsAmount = False
        ThisPage.IsNumber = False
        ThisPage.IsPrintSeparately = False
        ThisPage.IsProvince = False
        ThisPage.IsMelliCodePrintSeparately = False
        ThisPage.IsFatherNamePrintSeparately = False
        ThisPage.IsFullNamePrintSeparately = False
        ThisPage.IsAgePrintSeparately = False
        ThisPage.IsMobilePrintSeparately = False
        ThisPage.IsImmitationPrintSeparately = False
        ThisPage.IsAmountPrintSeparately = False
        ThisPage.IsNumberPrintSeparately = False
        ThisPage.IsPrintSeparatelyPrintSeparately = False
        ThisPage.IsProvincePrintSeparately = False

        ' Nothing, or text shorter than 10 characters, returns False with the flags already
        ' cleared.
        If Json Is Nothing OrElse Json.Length < 10 Then Return False

        Dim xml As New XmlDocument
        ' The JSON is wrapped under a "root" element; a JSON array named Data becomes repeated
        ' Data elements, and GetElementsByTagName finds them at any depth.
        xml = JsonConvert.DeserializeXmlNode(Json, "root")
        ' These are declared outside the loop, so a Data element missing Name, CanPrint or
        ' PrintSalf reuses the value left by the previous element.
        Dim StName As String = ""
        Dim StCanPrint As Boolean = False
        Dim PrintSalf As Boolean = False

        If xml.GetElementsByTagName("Data").Count > 0 Then
            For east As Integer = 0 To xml.GetElementsByTagName("Data").Count - 1
                For ost As Integer = 0 To xml.GetElementsByTagName("Data")(east).ChildNodes.Count - 1

                    If xml.GetElementsByTagName("Data")(east).ChildNodes(ost).Name = "Name" Then
                        StName = xml.GetElementsByTagName("Data")(east).ChildNodes(ost).InnerText
                    ElseIf xml.GetElementsByTagName("Data")(east).ChildNodes(ost).Name = "x" Then
                        ' Child elements named "x", and any name not tested here, are ignored.
                        Continue For
                    ElseIf xml.GetElementsByTagName("Data")(east).ChildNodes(ost).Name = "CanPrint" Then
                        ' CBool accepts "True"/"False" or numeric text; other text raises an
                        ' exception out of this method.
                        StCanPrint = CBool(xml.GetElementsByTagName("Data")(east).ChildNodes(ost).InnerText)
                    ElseIf xml.GetElementsByTagName("Data")(east).ChildNodes(ost).Name = "PrintSalf" Then
                        PrintSalf = CBool(xml.GetElementsByTagName("Data")(east).ChildNodes(ost).InnerText)
                    End If
                Next

                ' A flag is set only when CanPrint is true, and the name is compared with the
                ' Page_Name member's name as text.
                If StCanPrint AndAlso StName = Page_Name.MelliCode.ToString Then
                    ThisPage.IsMelliCode = True
                    ThisPage.IsMelliCodePrintSeparately = PrintSalf
                ElseIf StCanPrint AndAlso StName = Page_Name.FatherName.ToString Then
                    ThisPage.IsFatherName = True
                    ThisPage.IsFatherNamePrintSeparately = PrintSalf
                ElseIf StCanPrint AndAlso (StName = Page_Name.FullName.ToString Or StName = Page_Name.FirstName.ToString Or StName = Page_Name.LastName.ToString) Then
                    ThisPage.IsFullName = True
                    ThisPage.IsFullNamePrintSeparately = PrintSalf
                ElseIf StCanPrint AndAlso StName = Page_Name.Age.ToString Then
                    ThisPage.IsAge = True
                    ThisPage.IsAgePrintSeparately = PrintSalf
                ElseIf StCanPrint AndAlso StName = Page_Name.Mobile.ToString Then
                    ThisPage.IsMobile = True
                    ThisPage.IsMobilePrintSeparately = PrintSalf
                ElseIf StCanPrint AndAlso StName = Page_Name.Immitation.ToString Then
                    ThisPage.IsImmitation = True
                    ThisPage.IsImmitationPrintSeparately = PrintSalf
                ElseIf StCanPrint AndAlso StName = Page_Name.Amount.ToString Then
                    ThisPage.IsAmount = True
                    ThisPage.IsAmountPrintSeparately = PrintSalf
                ElseIf StCanPrint AndAlso StName = Page_Name.Number.ToString Then
                    ThisPage.IsNumber = True
                    ThisPage.IsNumberPrintSeparately = PrintSalf
                ElseIf StCanPrint AndAlso StName = Page_Name.PrintSeparately.ToString Then
                    ThisPage.IsPrintSeparately = True
                    ThisPage.IsPrintSeparatelyPrintSeparately = PrintSalf
                ElseIf StCanPrint AndAlso StName = Page_Name.Province.ToString Then
                    ThisPage.IsProvince = True
                    ThisPage.IsProvincePrintSeparately = PrintSalf
                ElseIf StCanPrint AndAlso StName = Page_Name.NoPrint.ToString Then
                End If
            Next
        End If
        ' True is returned even when the XML contains no Data elements.
        Return True
    End Function

    Public Function CreateQRCode(Data As String, Mode_Name As String, Version As Integer, Correct As String, Size As Integer) As Image
        Dim _qrCodeEncoder As New QRCodeEncoder()
        ' A Mode_Name other than these three leaves the encoder's own default mode; Mode.ePrinter
        ' is such a case.
        If Mode_Name = "Byte" Then
            _qrCodeEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
        ElseIf Mode_Name = "AlphaNum" Then
            _qrCodeEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.ALPHA_NUMERIC
        ElseIf Mode_Name = "Num" Then
            _qrCodeEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.NUMERIC
        End If
        Try
            ' If the encoder rejects the scale, a message box is shown and Nothing is returned
            ' before any image is made.
            _qrCodeEncoder.QRCodeScale = Size
        Catch ex As Exception
            Dim _exceptionDialogResult As DialogResult = MessageBox.Show("Size Should Be Conceder < 15")
            Return Nothing
        End Try
        Try
            ' A rejected version is handled the same way, so callers must check for Nothing.
            _qrCodeEncoder.QRCodeVersion = Version
        Catch ex As Exception
            Dim _exceptionDialogResult As DialogResult = MessageBox.Show("Version Should Be  < 25")
            Return Nothing
        End Try
        ' A letter other than L, M, Q or H leaves the encoder's default error-correction level.
        If Correct = "L" Then
            _qrCodeEncoder.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.L
        ElseIf Correct = "M" Then
            _qrCodeEncoder.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.M
        ElseIf Correct = "Q" Then
            _qrCodeEncoder.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.Q
        ElseIf Correct = "H" Then
            _qrCodeEncoder.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.H
        End If
        Return _qrCodeEncoder.Encode(Data)
    End Function

    Public Sub FillStateTable()
        ' The first entry is blank, so row 0 gives an empty choice before the named entries.
        Dim ListState() As String = {"",
                                     "آذربایجان شرقي",
                                     "آذربایجان غربی",
                                     "اردبیل",
                                     "اصفهان",
                                     "ايلام",
                                     "هرمزگان",
                                     "همدان",
                                     "کرمان",
                                     "کرمانشاه",
                                     "کهکلویه و بویر احمد"}

        Dim DtState As New DataTable
        Dim dcnState As DataColumn = DtState.Columns.Add("Fname")
        DtState.Columns.Add("Exist", GetType(Byte))
        For X As Integer = 0 To ListState.Length - 1
            Dim R As DataRow = DtState.NewRow
            ' Exist stores the array index, 0 to 10 here, which fits the Byte column.
            R.Item("Exist") = X
            R.Item("Fname") = ListState(X)
            DtState.Rows.Add(R)
        Next
        StateTable = DtState
    End Sub

    Public Sub FillResultTable()
        Dim Result() As String = {"مرجوع",
                                  "اصل کد شناسایی ملی",
                                  "مصدومیت یا فوت احتمالی ناشی از مواجهه با هوامل خطر در مدت باردار"}

        Dim DtResult As New DataTable
        DtResult.Columns.Add("Fname")
        DtResult.Columns.Add("Exist", GetType(Byte))
        For X As Integer = 0 To Result.Length - 1
            Dim R As DataRow = DtResult.NewRow
            ' Codes here start at 1 rather than 0, so the three entries get 1, 2 and 3 and there
            ' is no blank row.
            R.Item("Exist") = X + 1
            R.Item("Fname") = Result(X)
            DtResult.Rows.Add(R)
        Next
        ResultTable = DtResult
    End Sub

    ''' <summary>
    ''' A private constructor limits Mode to the three shared instances; ToString gives their text,
    ''' e.g. Mode.AlphaNum gives "AlphaNum", which CreateQRCode recognises.
    ''' </summary>
    Public Class Mode
        Public Shared ReadOnly Num As New Mode("Num")
        Public Shared ReadOnly AlphaNum As New Mode("AlphaNum")
        Public Shared ReadOnly ePrinter As New Mode("ePrinter")
        Private _value As String

        Private Sub New(value As String)
            _value = value
        End Sub

        Public Overrides Function ToString() As String
            Return _value
        End Function
    End Class

    ''' <summary>
    ''' A plain holder for one printed record; Mode_Name, Version, Correct and Size match
    ''' CreateQRCode's parameters, and IsAge mirrors the ThisPage flag pair.
    ''' </summary>
    Public Class PrintItem
        Public ItemGuid As Guid
        Public BuyerGuid As Guid
        Public Code As String
        Public NationalCode As String
        Public FullName As String
        Public MobileNumber As String
        Public Father As String
        Public BirthDate As String
        Public Age As Integer
        Public IsAge As Boolean
        Public IsAgePrintSeparately As Boolean
        Public Print_Type_Code As LanviRa.Print_SubTotal.PrintType
        Public BuyerTypeCode As Integer
        Public DepartmentCode As Integer
        Public Mode_Name As String
        Public Version As Integer
        Public IsQRCode As Boolean
        Public Correct As String
        Public Text As String
        Public FirstName As String
        Public LastName As String
        ''' <summary>
        ''' UShort widens to the Integer Size parameter of CreateQRCode without a cast.
        ''' </summary>
        Public Size As UShort
        Public Immitation As String
    End Class
End Module
End Namespace
