' Builds a receipt print command for one order and starts it on a background thread. Both methods
' read the VAT rate of the order's first invoice and the earliest matching order row. They then
' check that the row's cuscodeid is 11 characters long and begins with "12", and fill a configured
' text template with customer, tax and VAT values. The finished text is joined to the cuscodeid
' with a tab and passed to InvPrintReceiptBefor on a new thread stored in Mythread. Any exception
' goes to MsgError.
Imports CalraRel
Imports CalraRel.CLS
Imports RenreNo.ValtetecBase
Imports RenreNo.ValtetecTable
Imports System.Data.SqlClient
Imports System.Threading
Imports RenreNo.CalraRelClass
Imports Newtonsoft.Json
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json.Linq
Imports System.ServiceModel

Namespace RenreNo
Partial Public Class TouchView
    Inherits Form

    ''' <summary>
    ''' Holds the most recently started print thread; each call to either method replaces the
    ''' reference without waiting for the earlier thread.
    ''' </summary>
    Dim Mythread As Thread
    Private Sub PrintReceiptHTML(orderType As Integer, GuidID As Guid)
        Try
            Dim qu As String
            Dim InvName As String = ""
            Dim cName As String = ""
            Dim InvAddress As String = ""
            Dim VatRate As String = ""
            ' Takes the VAT rate of the first invoice linked to the order; VatRate stays empty
            ' when there is no invoice row or the column is NULL.
            Dim ds As DataTable = LoadTableToDataTable("Select Name,VatRate From Invoices Where InvoiceID IN (Select TOP 1 InvoiceID From orders Where orderID='" & GuidID.ToString & "') ", True, True, True, 30, False, True)
            If ds.Rows.Count > 0 AndAlso ds.Rows(0).Item("VatRate") IsNot DBNull.Value Then
                VatRate = ds.Rows(0).Item("VatRate")
            End If
            ' Only order rows whose type is not 6, and whose branch has Status 1 and a PosVersion
            ' other than 7, are returned. Ordering by datein then timein makes row 0 the earliest
            ' entry, and only that row is used below.
            qu = "select a.cusID,a.cusName,a.cusName2,a.cusTaxID,a.cusAddress,a.pay,a.servicecharge,a.total,a.datein,a.timein,cuscodeid,Branches.Name VatName,Branches.vatrate,a.cusDiscount,a.cusDelivery,a.cusnettotal,a.qty from orders a left join Branches on a.BranchID = Branches.BranchID where a.orderID='" &
                GuidID.ToString & "'   and a.type <> 6  and Branches.Status = 1 and Branches.PosVersion <> 7 order by  a.datein,a.timein"

            Dim orderTable As DataTable = LoadTableToDataTable(qu, True, True, True, 30, False, True)
            ' With no matching row, message 70 is shown and nothing is printed.
            If orderTable Is Nothing OrElse orderTable.Rows.Count = 0 Then
                ' The rounding option only selects the message box style; exactly one of these two
                ' lines runs.
                If gc_clsOption.UseCanadianCoinsRounding Then MsgBox(gc_strMsgMessage(70), MsgBoxStyle.Exclamation Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, gc_strMsgMessage(102))
                If Not gc_clsOption.UseCanadianCoinsRounding Then MsgBox(gc_strMsgMessage(70), MsgBoxStyle.Exclamation, gc_strMsgMessage(102))
                Return
            End If
            ' The print path needs a cuscodeid of exactly 11 characters beginning with "12". For
            ' example "12000000001" passes, while "13000000001" or a 10-character value falls
            ' through to message 71.
            If orderTable.Rows(0).Item("cuscodeid") IsNot DBNull.Value AndAlso orderTable.Rows(0).Item("cuscodeid").ToString.Length = 11 AndAlso orderTable.Rows(0).Item("cuscodeid").ToString.Substring(0, 2) = "12" Then
                If orderTable.Rows(0).Item("cusName") IsNot DBNull.Value Then
                    InvName = orderTable.Rows(0).Item("cusName")
                End If
                ' cName prefers cusName2 and falls back to the branch name; if both are NULL it
                ' stays empty.
                If orderTable.Rows(0).Item("cusName2") IsNot DBNull.Value Then
                    cName = orderTable.Rows(0).Item("cusName2")
                Else
                    If orderTable.Rows(0).Item("VatName") IsNot DBNull.Value Then
                        cName = orderTable.Rows(0).Item("VatName")
                    End If
                End If
                If orderTable.Rows(0).Item("cusAddress") IsNot DBNull.Value Then
                    InvAddress = orderTable.Rows(0).Item("cusAddress")
                End If
                Dim addText As String
                ' An empty template gives a default getPrintReceiptHTMLAsync call text with
                ' orderType inserted and every other argument left as a literal placeholder.
                If gc_clsOption.ConfigPrint.PrintConfigText = "" Then
                    addText = "getPrintReceiptHTMLAsync(" & orderType & ", '<<receiptNo/>>', '<<datein/>>', '<<custName/>>', '<<taxId/>>', '<<tableName/>>', '<<qty/>>', '<<timein/>>', '<<total/>>', '<<cusDiscount/>>', '<<servicecharge/>>', '<<pay/>>', '<<cusDelivery/>>')"
                Else
                    ' Fills the configured template by plain string replacement. <<qty/>> gets the
                    ' address, <<datein/>> the order type, <<custName/>> cusName, <<tableName/>>
                    ' cusTaxID, <<taxId/>> cName, <<total/>> the company tax ID or an empty
                    ' string, and <<servicecharge/>> the invoice VAT rate. Any other placeholders
                    ' stay in the text unchanged.
                    addText = gc_clsOption.ConfigPrint.PrintConfigText.Replace("<<qty/>>", InvAddress).Replace("<<datein/>>", orderType).Replace("<<custName/>>", InvName).Replace("<<tableName/>>", orderTable.Rows(0).Item("cusTaxID").ToString).Replace("<<taxId/>>", cName).Replace("<<total/>>", If(gc_clsOption.PrintCompTaxId Is Nothing, "", gc_clsOption.PrintCompTaxId)).Replace("<<servicecharge/>>", VatRate)

                End If

                Mythread = New Thread(AddressOf InvPrintReceiptBefor)
                ' The thread receives one string: cuscodeid, a tab, then the command text, e.g.
                ' "12000000001" & vbTab & addText.
                Mythread.Start(orderTable.Rows(0).Item("cuscodeid") & vbTab & addText)
            Else
                If gc_clsOption.UseCanadianCoinsRounding Then MsgBox(gc_strMsgMessage(71), MsgBoxStyle.Exclamation Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, gc_strMsgMessage(102))
                If Not gc_clsOption.UseCanadianCoinsRounding Then MsgBox(gc_strMsgMessage(71), MsgBoxStyle.Exclamation, gc_strMsgMessage(102))
            End If
        Catch ex As Exception
            ' Tags the exception with its location before MsgError reports it.
            ex.Source = "Class : TouchView ,Function : PrintReceiptHTML"
            Call MsgError(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same lookups and checks as PrintReceiptHTML, but chooses among the reprint
    ''' templates.
    ''' </summary>
    Private Sub PrintOnlyReceiptForVatHTML(ByVal orderType As Integer, ByVal GuidID As Guid)
        Try
            Dim qu As String
            Dim InvName As String = ""
            Dim cName As String = ""
            Dim InvAddress As String = ""
            Dim VatRate As String = ""
            Dim ds As DataTable = LoadTableToDataTable("Select Name,VatRate From Invoices Where InvoiceID IN (Select TOP 1 InvoiceID From orders Where orderID='" & GuidID.ToString & "') ", True, True, True, 30, False, True)
            If ds.Rows.Count > 0 AndAlso ds.Rows(0).Item("VatRate") IsNot DBNull.Value Then
                VatRate = ds.Rows(0).Item("VatRate")
            End If
            qu = "select a.cusID,a.cusName,a.cusName2,a.cusTaxID,a.cusAddress,a.pay,a.servicecharge,a.total,a.datein,a.timein,cuscodeid,Branches.Name VatName,Branches.vatrate,a.cusDiscount,a.cusDelivery,a.cusnettotal,a.qty from orders a left join Branches on a.BranchID = Branches.BranchID where a.orderID='" &
                GuidID.ToString & "'   and a.type <> 6  and Branches.Status = 1 and Branches.PosVersion <> 7 order by  a.datein,a.timein"

            ' Rows are filtered and ordered as in PrintReceiptHTML, so row 0 is again the earliest
            ' matching entry.
            Dim orderTable As DataTable = LoadTableToDataTable(qu, True, True, True, 30, False, True)
            If orderTable Is Nothing OrElse orderTable.Rows.Count = 0 Then
                If gc_clsOption.UseCanadianCoinsRounding Then MsgBox(gc_strMsgMessage(70), MsgBoxStyle.Exclamation Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, gc_strMsgMessage(102))
                If Not gc_clsOption.UseCanadianCoinsRounding Then MsgBox(gc_strMsgMessage(70), MsgBoxStyle.Exclamation, gc_strMsgMessage(102))
                Return
            End If
            ' Applies the same 11-character, "12"-prefix rule on cuscodeid as PrintReceiptHTML.
            If orderTable.Rows(0).Item("cuscodeid") IsNot DBNull.Value AndAlso orderTable.Rows(0).Item("cuscodeid").ToString.Length = 11 AndAlso orderTable.Rows(0).Item("cuscodeid").ToString.Substring(0, 2) = "12" Then
                If orderTable.Rows(0).Item("cusName") IsNot DBNull.Value Then
                    InvName = orderTable.Rows(0).Item("cusName")
                End If
                If orderTable.Rows(0).Item("cusName2") IsNot DBNull.Value Then
                    cName = orderTable.Rows(0).Item("cusName2")
                Else
                    If orderTable.Rows(0).Item("VatName") IsNot DBNull.Value Then
                        cName = orderTable.Rows(0).Item("VatName")
                    End If
                End If
                If orderTable.Rows(0).Item("cusAddress") IsNot DBNull.Value Then
                    InvAddress = orderTable.Rows(0).Item("cusAddress")
                End If

                Dim addText As String
                ' Only RePrintConfigText decides whether the default call text is used, even
                ' though VatRePrintConfigText may be chosen below.
                If gc_clsOption.ConfigPrint.RePrintConfigText = "" Then
                    addText = "getPrintReceiptHTMLAsync(" & orderType & ", '<<receiptNo/>>', '<<datein/>>', '<<custName/>>', '<<taxId/>>', '<<tableName/>>', '<<qty/>>', '<<timein/>>', '<<total/>>', '<<cusDiscount/>>', '<<servicecharge/>>', '<<pay/>>', '<<cusDelivery/>>')"
                Else
                    ' When the order's cusID equals the branch's CusID, the VAT reprint template
                    ' is filled; otherwise the ordinary reprint template is. Both get the same
                    ' replacements as in PrintReceiptHTML.
                    If orderTable.Rows(0).Item("cusID") = gc_clsBranch.CusID Then
                        addText = gc_clsOption.ConfigPrint.VatRePrintConfigText.Replace("<<qty/>>", InvAddress).Replace("<<datein/>>", orderType).Replace("<<custName/>>", InvName).Replace("<<tableName/>>", orderTable.Rows(0).Item("cusTaxID").ToString).Replace("<<taxId/>>", cName).Replace("<<total/>>", If(gc_clsOption.PrintCompTaxId Is Nothing, "", gc_clsOption.PrintCompTaxId)).Replace("<<servicecharge/>>", VatRate)
                    Else
                        addText = gc_clsOption.ConfigPrint.RePrintConfigText.Replace("<<qty/>>", InvAddress).Replace("<<datein/>>", orderType).Replace("<<custName/>>", InvName).Replace("<<tableName/>>", orderTable.Rows(0).Item("cusTaxID").ToString).Replace("<<taxId/>>", cName).Replace("<<total/>>", If(gc_clsOption.PrintCompTaxId Is Nothing, "", gc_clsOption.PrintCompTaxId)).Replace("<<servicecharge/>>", VatRate)
                    End If

                End If
                Mythread = New Thread(AddressOf InvPrintReceiptBefor)

                ' As in PrintReceiptHTML, the tab-joined cuscodeid and text go to
                ' InvPrintReceiptBefor on a new thread.
                Mythread.Start(orderTable.Rows(0).Item("cuscodeid") & vbTab & addText)
            Else
                ' Reached when cuscodeid is NULL, is not 11 characters long, or does not begin
                ' with "12".
                If gc_clsOption.UseCanadianCoinsRounding Then MsgBox(gc_strMsgMessage(71), MsgBoxStyle.Exclamation Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, gc_strMsgMessage(102))
                If Not gc_clsOption.UseCanadianCoinsRounding Then MsgBox(gc_strMsgMessage(71), MsgBoxStyle.Exclamation, gc_strMsgMessage(102))
            End If

        Catch ex As Exception
            ' Errors from this method are reported under the same source label as
            ' PrintReceiptHTML.
            ex.Source = "Class : TouchView ,Function : PrintReceiptHTML"
            Call MsgError(ex, True)

        End Try
    End Sub
End Class
End Namespace
