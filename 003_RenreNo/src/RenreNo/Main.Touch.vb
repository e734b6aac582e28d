' The members that Main's parts driving the touch order screen (Main.CallerIdGrid.vb's caller-ID slots, Main.TimerAndDrag.vb's
' timer) call and leave out.
Namespace RenreNo
    Partial Public Class Main

        ''' <summary>The main window and its order screen (TouchView) and menu (the home menu).</summary>
        Public NotInheritable Class G
            Public Class MainWindow
                Public ReadOnly Property PnlNewOrders As TouchView
                    Get
                        Return My.Forms.TouchView
                    End Get
                End Property
                Public ReadOnly Property PnlMenu As FirstPage
                    Get
                        Return My.Forms.FirstPage
                    End Get
                End Property
            End Class
            Public Shared ReadOnly MDIMAIN As New MainWindow
        End Class

        ''' <summary>The caller-ID line's visits (one a phone slot) and their state.</summary>
        Public NotInheritable Class Defines
            Public Enum Statecommon
                Free
                Eating
                Paying
            End Enum

            Public Class CheckInVisit
                Public ChangeFlg, CheckinFlg As Boolean
                Public CouseheCode As String = ""
                Public CustomerID As Integer
                Public CustomerName As String = ""
                Public GridNumber As Integer
                Public LoadChDB As Boolean
                Public State As Statecommon
                Public TelNumber As String = ""
            End Class

            ''' <summary>The five phone slots; no caller-ID device fills them here.</summary>
            Public Shared CheckInVisitManager As CheckInVisit() = {}
            Public Shared Kitchenn As Boolean
            ' The customers' table columns the caller's row is read by.
            Public Const ChCustomerID As String = "CustomerID"
            Public Const ChLastName As String = "FullName"
            Public Const ChTelNumber As String = "Phone"
            Public Const AddSystemStr As String = ""
        End Class

        ''' <summary>The order screen's texts by number (the language table).</summary>
        Public NotInheritable Class Resource1
            Public Shared Function Japanese(ByVal index As Integer) As String
                Return A.Str_Language_Txt(index)
            End Function
        End Class

        ''' <summary>While the order screen is shown, the timer refreshes its order lists.</summary>
        Private Sub WV_Method()
            OrderFunctions.RefreshOrders(False, True, My.Forms.TouchView.Selected_Order_Type)
        End Sub

        ''' <summary>A new day of invoice numbers refreshes the order lists.</summary>
        Private Sub UpdateRealFactorChanged(ByVal day As Integer)
            OrderFunctions.RefreshOrders(True, False, My.Forms.TouchView.Selected_Order_Type)
        End Sub
    End Class
End Namespace

