Imports System.Data.SqlClient

Namespace A
Partial Module DerivativeModule
    ''' <summary>
    ''' Read from My.Settings once, when the module is first used. Every connection that saveItem
    ''' opens uses this string, so changing it at run time redirects later saves.
    ''' </summary>
    Public publicConnectionString As String = My.Settings.ConnectionString
    ''' <summary>
    ''' saveItem fills this only when the connection fails, together with messageBoxMessage and
    ''' messageBoxStyle. It never clears them on success, so a caller must read them right after a
    ''' False result; otherwise they may hold an older failure.
    ''' </summary>
    Public messageBoxHeader As String
    Public messageBoxMessage As String
    ''' <summary>
    ''' Inside saveItem, a ULong parameter with the same name hides this field. The branch code
    ''' written there comes from the argument, not from this String.
    ''' </summary>
    Public branch_code As String
    ''' <summary>
    ''' Set to Exclamation plus MsgBoxRtlReading on a connection failure, so the message the caller
    ''' shows is marked for right-to-left reading.
    ''' </summary>
    Public messageBoxStyle As MsgBoxStyle

    ''' <summary>
    ''' Writes one item row with a single parameterised command and returns a boxed Boolean. It
    ''' returns False when the connection cannot open (with the message fields filled in) and False
    ''' when any later step throws (the error is logged). It returns True once ExecuteNonQuery
    ''' finishes, whatever number of rows it affected. Each SQL parameter name and each piece of the
    ''' statement text comes from My.Resources, so the real names live in the resource file.
    ''' </summary>
    Public Function saveItem(ByVal parent_id As String, ByVal barcode As String, ByVal itemName As String, _
                             ByVal itemName2 As String, ByVal barcode_id As ULong, ByVal tg_id As ULong, _
                             ByVal price1 As ULong, ByVal category_id As Integer, ByVal item_id As Integer, _
                             ByVal image_extra_data() As Byte, ByVal wh_id As Integer, ByVal units As Integer, _
                             ByVal size As Integer, ByVal color As Integer, ByVal default_sr_id As Integer, _
                             ByVal img As Drawing.Image, ByVal isFood As Boolean, ByVal isDrink As Boolean, _
                             ByVal isExpense As Boolean, ByVal isifty As Boolean, ByVal is_active As Boolean, _
                             ByVal branch_code As ULong, ByVal store_id As ULong, ByVal ig_id As Object, _
                             ByVal bm_id As Object, ByVal scale_qty As String, ByVal sys_date As String, _
                             ByVal sql_query As String, ByVal shape_code As String, ByVal remark As String, _
                             ByVal isTaxFree As Boolean, ByVal need_count As Boolean, ByVal is_hidden As Boolean, _
                             ByVal img_bottom() As Byte, ByVal prepare_time As Integer, _
                             ByVal img_right As Drawing.Image, ByVal shelf_x As Integer, ByVal shelf_y As Integer, _
                             ByVal deep_level As UShort, ByVal default_in_bill_size As Integer, _
                             ByVal record_id As Integer, ByVal background_color As String, _
                             ByVal text_color As String, ByVal image_path As String, ByVal sys_date_m As Long, _
                             ByVal buyBarcode() As Byte, ByVal buyQty() As Byte, ByVal buyFromDate() As Byte, _
                             ByVal buyToDate() As Byte) As Object
        ' This outer handler catches everything after a successful open: image encoding, parameter
        ' binding and execution. A fault there is logged with the flag True and gives False, and
        ' the message fields are left untouched.
        Try
            ' The Using block disposes the connection on every exit, including the early Return
            ' False inside the open handler.
            Using myConnection As New SqlConnection(publicConnectionString)
                Dim myCommand As SqlCommand = New SqlCommand
                myCommand.Connection = myConnection
                myCommand.CommandType = CommandType.Text

                ' A failed open is handled apart from other errors. It is logged with the flag
                ' False, it marks ActivationClass as disconnected and it prepares user-facing
                ' text, and then saveItem returns before any parameter is built.
                Try
                    myConnection.Open()
                Catch ex As Exception
                    ex.Source = My.Resources.Connect_Failed1
                    LogError(ex, False)

                    ActivationClass.IsConnected = False
                    messageBoxHeader = My.Resources.Connect_Failed
                    messageBoxMessage = My.Resources.Error_while_connecting_to_online_Connection_
                    messageBoxStyle = MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading

                    Return False
                End Try
                ' Set only after a successful open, so ActivationClass.IsConnected records the
                ' result of the latest attempt, whether it failed or succeeded.
                ActivationClass.IsConnected = True

                myCommand.Parameters.Clear()
                ' The image is copied into a new Bitmap of the same width and height and encoded
                ' as PNG, and those bytes become the VarBinary value. A Nothing image is stored as
                ' DBNull.
                Dim torn_image_param As SqlParameter = myCommand.Parameters.Add(My.Resources.torn_image, SqlDbType.VarBinary)
                If img Is Nothing Then
                    myCommand.Parameters.Item(My.Resources.torn_image).Value = DBNull.Value
                Else
                    ' Both the Bitmap and the MemoryStream are disposed once ToArray has copied
                    ' the bytes, so the parameter keeps its own array.
                    Using bmp As New Bitmap(img, img.Width, img.Height)
                        Using stream_ As New IO.MemoryStream
                            bmp.Save(stream_, Drawing.Imaging.ImageFormat.Png)
                            myCommand.Parameters.Item(My.Resources.torn_image).Value = stream_.ToArray
                        End Using
                    End Using
                End If

                Dim torn_image_right_param As SqlParameter = myCommand.Parameters.Add(My.Resources.torn_image_right, SqlDbType.VarBinary)
                If img_right Is Nothing Then
                    myCommand.Parameters.Item(My.Resources.torn_image_right).Value = DBNull.Value
                Else
                    Using bmp As New Bitmap(img_right, img_right.Width, img_right.Height)
                        Using stream_ As New IO.MemoryStream
                            bmp.Save(stream_, Drawing.Imaging.ImageFormat.Png)
                            myCommand.Parameters.Item(My.Resources.torn_image_right).Value = stream_.ToArray
                        End Using
                    End Using
                End If

                Dim parent_id_param As SqlParameter = myCommand.Parameters.Add(My.Resources.parent_id, SqlDbType.NVarChar)
                myCommand.Parameters.Item(My.Resources.parent_id).Value = parent_id

                Dim barcode_param As SqlParameter = myCommand.Parameters.Add(My.Resources.barcode, SqlDbType.VarChar)
                myCommand.Parameters.Item(My.Resources.barcode).Value = barcode

                myCommand.Parameters.Add(My.Resources.itemName, SqlDbType.NVarChar)
                myCommand.Parameters.Item(My.Resources.itemName).Value = itemName

                myCommand.Parameters.Add(My.Resources.item_name2, SqlDbType.NVarChar)
                myCommand.Parameters.Item(My.Resources.item_name2).Value = itemName2

                Dim isFood_param As SqlParameter = myCommand.Parameters.Add(My.Resources.isFood, SqlDbType.Bit)
                myCommand.Parameters.Item(My.Resources.isFood).Value = isFood

                Dim isDrink_param As SqlParameter = myCommand.Parameters.Add(My.Resources.isDrink, SqlDbType.Bit)
                myCommand.Parameters.Item(My.Resources.isDrink).Value = isDrink

                Dim isExpense_param As SqlParameter = myCommand.Parameters.Add(My.Resources.isExpense, SqlDbType.Bit)
                myCommand.Parameters.Item(My.Resources.isExpense).Value = isExpense

                Dim isifty_param As SqlParameter = myCommand.Parameters.Add(My.Resources.isifty, SqlDbType.Bit)
                myCommand.Parameters.Item(My.Resources.isifty).Value = isifty

                myCommand.Parameters.Add(My.Resources.is_active, SqlDbType.Bit)
                myCommand.Parameters.Item(My.Resources.is_active).Value = is_active

                Dim isTaxFree_param As SqlParameter = myCommand.Parameters.Add(My.Resources.isTaxFree, SqlDbType.Bit)
                myCommand.Parameters.Item(My.Resources.isTaxFree).Value = isTaxFree

                myCommand.Parameters.Add(My.Resources.need_count, SqlDbType.Bit)
                myCommand.Parameters.Item(My.Resources.need_count).Value = need_count

                Dim is_hidden_param As SqlParameter = myCommand.Parameters.Add(My.Resources.is_hidden, SqlDbType.Bit)
                myCommand.Parameters.Item(My.Resources.is_hidden).Value = is_hidden

                ' branch_code and store_id are ULong values bound to Char parameters, so the
                ' provider turns them into text when the command runs.
                myCommand.Parameters.Add(My.Resources.branch_code1, SqlDbType.Char)
                myCommand.Parameters.Item(My.Resources.branch_code1).Value = branch_code

                Dim store_id_param As SqlParameter = myCommand.Parameters.Add(My.Resources.store_id1, SqlDbType.Char)
                myCommand.Parameters.Item(My.Resources.store_id1).Value = store_id

                Dim defaultInBillSize_Param As SqlParameter = myCommand.Parameters.Add(My.Resources.default_in_bill_size, SqlDbType.Int)
                myCommand.Parameters.Item(My.Resources.default_in_bill_size).Value = default_in_bill_size

                ' The createDate resource name carries image_extra_data. A Nothing or zero-length
                ' array becomes DBNull, so an empty array is never stored as an empty binary
                ' value.
                Dim createDate_Params As SqlParameter = myCommand.Parameters.Add(My.Resources.createDate, SqlDbType.VarBinary)
                myCommand.Parameters.Item(My.Resources.createDate).Value = IIf(image_extra_data Is Nothing OrElse image_extra_data.Length = 0,
                                                                               DBNull.Value,
                                                                               image_extra_data)
                Dim product_id_Params As SqlParameter = myCommand.Parameters.Add(My.Resources.product_id, SqlDbType.Int)
                myCommand.Parameters.Item(My.Resources.product_id).Value = bm_id

                ' The createDate1 resource name carries scale_qty, and only Nothing maps to
                ' DBNull. An empty string is sent as an empty VarChar.
                Dim createDatem_Params As SqlParameter = myCommand.Parameters.Add(My.Resources.createDate1, SqlDbType.VarChar)
                myCommand.Parameters.Item(My.Resources.createDate1).Value = IIf(scale_qty Is Nothing, DBNull.Value, scale_qty)

                Dim sysdate_param As SqlParameter = myCommand.Parameters.Add(My.Resources.sys_date, SqlDbType.VarChar)
                ' Slashes are removed before the emptiness test, so Nothing, "" and "//" all store
                ' DBNull. Any other text is sent unchanged, slashes included.
                myCommand.Parameters.Item(My.Resources.sys_date).Value = IIf(sys_date Is Nothing OrElse sys_date.Replace("/", "") = "", DBNull.Value, sys_date)

                Dim sql_query_param As SqlParameter = myCommand.Parameters.Add(My.Resources.sql_query, SqlDbType.NVarChar)
                myCommand.Parameters.Item(My.Resources.sql_query).Value = IIf(sql_query Is Nothing, DBNull.Value,
                                                                              sql_query)

                myCommand.Parameters.Add(My.Resources.image_path, SqlDbType.VarChar)
                myCommand.Parameters.Item(My.Resources.image_path).Value = IIf(shape_code Is Nothing, DBNull.Value, shape_code)

                Dim remark_param As SqlParameter = myCommand.Parameters.Add(My.Resources.remark, SqlDbType.NVarChar)
                myCommand.Parameters.Item(My.Resources.remark).Value = IIf(remark Is Nothing, DBNull.Value, remark)

                Dim barcodeID_param As SqlParameter = myCommand.Parameters.Add(My.Resources.barcode_id1, SqlDbType.BigInt)
                myCommand.Parameters.Item(My.Resources.barcode_id1).Value = barcode_id

                Dim sms_summary_param As SqlParameter = myCommand.Parameters.Add(My.Resources.sys_date_m, SqlDbType.BigInt)
                ' Negative values mean "no value": -1 becomes DBNull, while 0 and above are sent.
                ' CObj is needed so both branches of If are Object.
                myCommand.Parameters.Item(My.Resources.sys_date_m).Value = If(sys_date_m < 0, DBNull.Value, CObj(sys_date_m))

                Dim TG_Params As SqlParameter = myCommand.Parameters.Add(My.Resources.product_id1, SqlDbType.BigInt)
                myCommand.Parameters.Item(My.Resources.product_id1).Value = tg_id

                Dim price1_Params As SqlParameter = myCommand.Parameters.Add(My.Resources.price1, SqlDbType.Decimal)
                ' price1 is a whole-number ULong bound to a Decimal parameter, so the stored value
                ' never has a fractional part.
                myCommand.Parameters.Item(My.Resources.price1).Value = price1

                myCommand.Parameters.Add(My.Resources.units, SqlDbType.Int)
                ' Values below 1 become DBNull, so units 0 is stored as NULL and units 1 as 1.
                ' size follows the same rule. color and default_sr_id are always sent as given, 0
                ' included.
                myCommand.Parameters.Item(My.Resources.units).Value = If(units < 1, DBNull.Value, CObj(units))

                Dim size_Params As SqlParameter = myCommand.Parameters.Add(My.Resources.size, SqlDbType.Int)
                myCommand.Parameters.Item(My.Resources.size).Value = If(size < 1, DBNull.Value, CObj(size))

                myCommand.Parameters.Add(My.Resources.color, SqlDbType.Int)
                myCommand.Parameters.Item(My.Resources.color).Value = color

                Dim sr_Params As SqlParameter = myCommand.Parameters.Add(My.Resources.sr_id1, SqlDbType.Int)
                myCommand.Parameters.Item(My.Resources.sr_id1).Value = default_sr_id

                ' The torn_image_bottom parameter is an Int and receives only the first byte of
                ' img_bottom. For example, an array starting with 7 stores 7. A Nothing or empty
                ' array gives DBNull.
                Dim product_Params As SqlParameter = myCommand.Parameters.Add(My.Resources.torn_image_bottom, SqlDbType.Int)
                If img_bottom Is Nothing OrElse img_bottom.Length = 0 Then
                    myCommand.Parameters.Item(My.Resources.torn_image_bottom).Value = DBNull.Value
                Else
                    myCommand.Parameters.Item(My.Resources.torn_image_bottom).Value = IIf(img_bottom Is Nothing _
                                                                                     OrElse img_bottom.Length = 0,
                                                                                     DBNull.Value,
                                                                                     img_bottom(0))
                End If

                ' The full img_bottom array goes to the is_default VarBinary parameter under the
                ' same Nothing-or-empty rule, so these two parameters are both NULL or both set.
                Dim temp_price_param As SqlParameter = myCommand.Parameters.Add(My.Resources.is_default, SqlDbType.VarBinary)
                myCommand.Parameters.Item(My.Resources.is_default).Value = IIf(img_bottom Is Nothing OrElse
                                                                               img_bottom.Length = 0,
                                                                               DBNull.Value,
                                                                               img_bottom)

                Dim need_draw_Params As SqlParameter = myCommand.Parameters.Add(My.Resources.need_draw, SqlDbType.Int)
                myCommand.Parameters.Item(My.Resources.need_draw).Value = prepare_time

                myCommand.Parameters.Add(My.Resources.shelf_x, SqlDbType.Int)
                ' Here the cut-off is below 0, not below 1 as for units and size, so shelf
                ' position 0 is kept and only negatives become DBNull.
                myCommand.Parameters.Item(My.Resources.shelf_x).Value = IIf((shelf_x < 0), DBNull.Value, shelf_x)

                Dim shelf_y_param As SqlParameter = myCommand.Parameters.Add(My.Resources.shelf_y, SqlDbType.Int)
                myCommand.Parameters.Item(My.Resources.shelf_y).Value = IIf((shelf_y < 0), DBNull.Value, shelf_y)

                Dim deep_level_param As SqlParameter = myCommand.Parameters.Add(My.Resources.deep_level, SqlDbType.TinyInt)
                ' deep_level is a UShort, so the <= 0 test catches only 0, which becomes DBNull.
                ' Values 1 to 255 fit the TinyInt. A larger UShort is passed on and left to the
                ' provider.
                myCommand.Parameters.Item(My.Resources.deep_level).Value = IIf((deep_level <= 0), DBNull.Value, deep_level)

                Dim buyBarcode_param As SqlParameter = myCommand.Parameters.Add(My.Resources.buy_barcode, SqlDbType.VarBinary)
                ' A Nothing buyBarcode nulls buyBarcode, buyQty and buyFromDate together, even
                ' when quantity or from-date arrays are supplied.
                myCommand.Parameters.Item(My.Resources.buy_barcode).Value = IIf(buyBarcode Is Nothing, DBNull.Value, buyBarcode)

                Dim buyQty_param As SqlParameter = myCommand.Parameters.Add(My.Resources.buy_qty, SqlDbType.VarBinary)
                myCommand.Parameters.Item(My.Resources.buy_qty).Value = IIf(buyBarcode Is Nothing OrElse buyQty Is Nothing, DBNull.Value, buyQty)

                Dim buyFromDate_param As SqlParameter = myCommand.Parameters.Add(My.Resources.buy_from_date, SqlDbType.VarBinary)
                myCommand.Parameters.Item(My.Resources.buy_from_date).Value = IIf(buyBarcode Is Nothing OrElse buyFromDate Is Nothing, DBNull.Value, buyFromDate)

                myCommand.Parameters.Add(My.Resources.buy_to_date, SqlDbType.VarBinary)
                ' buyToDate does not depend on buyBarcode. It is NULL only when it is Nothing
                ' itself, so it can be stored while the other buy columns are NULL.
                myCommand.Parameters.Item(My.Resources.buy_to_date).Value = IIf(buyToDate Is Nothing, DBNull.Value, buyToDate)

                ' record_id selects the statement. With 0, the text is built from
                ' UPDATE_ITEM_STATEMENT and ig_id is bound as @ig_id. With any other value,
                ' item_statement2 is used and record_id is appended after where_item_id.
                If record_id = 0 Then
                    myCommand.Parameters.Add("@ig_id", SqlDbType.Int)
                    myCommand.Parameters.Item("@ig_id").Value = ig_id
                    ' category_id, item_id and wh_id are placed into the text with CStr rather
                    ' than as parameters, and item_id and wh_id are joined by "/". For example,
                    ' item 12 and warehouse 3 give "12/3" in this branch.
                    myCommand.CommandText = My.Resources.UPDATE_ITEM_STATEMENT & CStr(category_id) & My.Resources.qw00907 _
                                            & CStr(item_id) & "/" & CStr(wh_id) & My.Resources._AND & "@ig_id" & My.Resources.close_statement
                Else
                    ' In this branch the resource pieces qw00908, qw00909 and where_item_id
                    ' separate category_id, item_id, wh_id and record_id. ig_id is not bound, so
                    ' the statement text must not refer to @ig_id.
                    myCommand.CommandText = My.Resources.item_statement2 & CStr(category_id) & My.Resources.qw00908 _
                                            & CStr(item_id) & My.Resources.qw00909 & CStr(wh_id) & My.Resources.where_item_id & CStr(record_id)
                End If
                ' The affected-row count is not checked: a statement that matches no row still
                ' leads to a True result.
                Dim SQLResult As Integer = myCommand.ExecuteNonQuery
                myConnection.Close()
            End Using
            Return True
        Catch ex As Exception
            ' The source is replaced with the item_module resource text before logging, so the log
            ' shows that resource rather than the original source of the exception.
            ex.Source = My.Resources.item_module
            LogError(ex, True)
            Return False
        End Try

    End Function

End Module
End Namespace
