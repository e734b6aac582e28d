Imports System.Configuration

Namespace LanriFen
Partial Public Class PayBillPage

    ''' <summary>
    ''' The card terminal's setting, the PcPos key of the program's appSettings:
    ''' "bank,port type,address,port[,protocol]". The bank is the terminal's code as POS knows it
    ''' (Bank1 to Bank9), the port type IR for a terminal on the network (its address and TCP port)
    ''' or KIOSK for the kiosk's own serial terminal (its COM port).
    ''' </summary>
    Private NotInheritable Class Setting
        Public Shared pcposs As String = If(ConfigurationManager.AppSettings("PcPos"), "")
        ''' <summary>
        ''' Whether the terminal takes the sale's split between accounts (its table).
        ''' </summary>
        Public Shared POSUseJadval As Boolean
        Public Shared PayMode As PayModes = PayModes.Mode1
    End Class

    Private Enum PayModes
        Mode1
        Mode2
    End Enum

    ''' <summary>
    ''' The terminals as the setting names them and POS knows them.
    ''' </summary>
    Private Const SepehrPCPOSStr As String = "Bank2"
    Private Const SepehrPCPOSDellaStr As String = "Della"
    Private Const MellatPCPOSPlusStr As String = "Bank3"
    Private Const PayPCPOSPlusStr As String = "Bank3"
    Private Const PayPCPOSPlusDellaStr As String = "Bank3"
    Private Const PostPardazMNTStr As String = "Bank5"
    Private Const IranHamrahPCPOSStr As String = "Bank6"
    Private Const NovinPCPOSPlusStr As String = "Bank7"
    Private Const OmidPCPOSPlusStr As String = "Bank8"

    ''' <summary>
    ''' The order being paid: its courier number and cost, the orders it pays for, and whether
    ''' the terminal has answered.
    ''' </summary>
    Private NotInheritable Class Invoice
        Public Shared Raised As Boolean
        Public Shared CourierNum As String = ""
        Public Shared CourierCost As ULong
        Public Shared payBillDetail As New List(Of PayBillDetail)
    End Class

    Private Class PayBillDetail
        Public image As String
        Public CourierNum As String
    End Class

    ''' <summary>
    ''' The payment's log line (PayBillLog.txt) and the parts its title is made of.
    ''' </summary>
    Private InvoiceTxt As String = ""
    Private Const thename1 As String = "Kiosk,"
    Private Const thename2 As String = "Invoice,"
    Private Shared CurInvoice As Integer
    Private Const PayBillLogPath As String = "PayBillLog.txt"
    ''' <summary>
    ''' The tracking code of an order paid for before; the orders' details go with the payment
    ''' only without one.
    ''' </summary>
    Private rahgiriCode As String

    ''' <summary>
    ''' The page's pictures, beside the program.
    ''' </summary>
    Private Const payBillBackImg As String = "Images\PayBill\Background.jpg"
    Private Const qRcodeLocation As String = "Images\PayBill\Icon.png"
    Private Const qRcodeLocationEN As String = "Images\PayBill\IconEN.png"
    Private Const qRcodeLocation2 As String = "Images\PayBill\InsertCard.png"
    Private Const qRcodeLocation2EN As String = "Images\PayBill\InsertCardEN.png"
    Private Const cashBtnImg As String = "Images\PayBill\Cash.png"
    Private Const BoneBtnImg As String = "Images\PayBill\Card.png"
    Private Const POSBtnImg As String = "Images\PayBill\Voucher.png"
    Private Const wait As String = "Images\PayBill\Wait.png"
    Private Const resbtnimg As String = "Images\PayBill\Back.png"
    Private Const resend As String = "Images\PayBill\Resend.png"
    Private Const PosBoneClustr As String = "Images\PayBill\CardAgain.png"
    Private Const PosrDistortedClustr As String = "Images\PayBill\CashSmall.png"
    Private Const PosDistortedClustr As String = "Images\PayBill\VoucherSmall.png"
    Private Const PosIconImg As String = "Images\PayBill\Failed.png"
    Private Const PosIconImgEN As String = "Images\PayBill\FailedEN.png"

    ''' <summary>
    ''' Whether this machine is on a network; a card payment needs it.
    ''' </summary>
    Private Function BOinternet() As Boolean
        Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function

End Class
End Namespace
