' Wires the contract form's control events to shared helper routines. Grid data errors,
' calculation buttons and the pay text boxes' validation and key handling each pass their sender,
' cast to its concrete control type, together with the original event args. Because several
' controls share one handler, the helper gets the sender so it can tell which control raised the
' event.
Imports System.Media
Imports SergeUtils.EasyCompressor
Imports LanviRa
Imports TaxCollectData.Library

Namespace RenreNo
Partial Public Class AddContract
    Inherits System.Windows.Forms.Form

    Public Delegate Sub MyLoadCustomer(ByVal ro As DataRow)
#Region "Form Event"

    ''' <summary>
    ''' Both grids send DataError to the same routine, so their conversion errors are handled the
    ''' same way.
    ''' </summary>
    Private Sub DGVContracts_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGVContracts.DataError
        DGV_DataError(DirectCast(sender, DataGridView), e)
    End Sub


    ''' <summary>
    ''' Four buttons share this handler; the cast requires each source to be a Button, or it throws
    ''' InvalidCastException.
    ''' </summary>
    Private Sub Butt_CalSalaryBalance_Click(sender As Object, e As EventArgs) Handles Butt_CalSalaryBalance.Click,
        Butt_CalHourWage.Click, Butt_CalInsurance.Click, Butt_CalInsuranceDeduction.Click
        Butt_Cal_Click(DirectCast(sender, Button), e)
    End Sub

#End Region


    Private Sub DGV_ContractArchives_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGV_ContractArchives.DataError
        DGV_DataError(DirectCast(sender, DataGridView), e)
    End Sub


    Private Sub Butt_CalTaxDeduction_Click(sender As Object, e As EventArgs) Handles Butt_CalTaxDeduction.Click,
        Butt_CalDayWage.Click
        Butt_Cal_Click(DirectCast(sender, Button), e)
    End Sub

    ''' <summary>
    ''' Unlike the other calculation buttons, this one goes to the payment helper instead of
    ''' Butt_Cal_Click.
    ''' </summary>
    Private Sub Butt_CalTPayment_Click(sender As Object, e As EventArgs) Handles Butt_CalTPayment.Click
        Butt_CalPayment_Click(DirectCast(sender, Button), e)
    End Sub

#Region "Toan Tu, Xu Ly"
    ''' <summary>
    ''' Passing e through lets the helper set e.Cancel, which keeps focus in a field that fails
    ''' validation.
    ''' </summary>
    Private Sub Txt_ResponsibilityRight_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
      Handles Txt_ResponsibilityRight.Validating, Txt_PositionAllowance.Validating,
       Txt_BasicYears.Validating, Txt_MeritPay.Validating,
        Txt_DailyWages.Validating, Txt_OfficialJobAllowance.Validating,
        Txt_FamilyAllowance.Validating
        TxtPay_Validating(DirectCast(sender, TextBox), e)
    End Sub

    ''' <summary>
    ''' The same seven pay text boxes share one key handler; setting e.Handled there would drop the
    ''' keystroke.
    ''' </summary>
    Private Sub Txt_ResponsibilityRight_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_DailyWages.KeyPress,
       Txt_OfficialJobAllowance.KeyPress, Txt_FamilyAllowance.KeyPress,
        Txt_ResponsibilityRight.KeyPress,
        Txt_PositionAllowance.KeyPress, Txt_BasicYears.KeyPress, Txt_MeritPay.KeyPress
        TxtPay_KeyPress(DirectCast(sender, TextBox), e)
    End Sub
#End Region

End Class
End Namespace
