' Declares, inside the main window's partial class, the enumeration of its pages and the delegate
' signatures used for callbacks and events; this part holds no logic of its own.
Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Pairs an integer count with one of the Page values below.
    ''' </summary>
    Private Delegate Sub NullCountPageDelegate(_NullCount As Integer, _CurrentPageName As MainWindow.Page)

#Region "Enums"

    ''' <summary>
    ''' Non comes first, so it takes the value zero and is what an unassigned Page field or variable
    ''' holds.
    ''' </summary>
    Private Enum Page
        Non
        Main
        PhonePage
        RecipePage
        PayBillPage
        DeliveryPage
        BoneCodePage
        MelliCodePage
        GuestNumberPage
        TableNumberPage
        ConfirmPage
    End Enum

#End Region

    Private Delegate Sub RowDelegate(_Ro As System.Data.DataRow)

    Private Delegate Sub GoodTypeIndexDelegate(_GoodTypeIndex As Integer)

    Private Delegate Sub UiCallbackDelegate()

    Private Delegate Sub UiActionDelegate()

    Public Delegate Sub UpdatedEventHandler(Val As Boolean)


#Region "Events"

    Public Delegate Sub CanceledEventHandler()

    Public Delegate Sub Good_LoadedEventHandler()

#End Region


End Class
End Namespace
