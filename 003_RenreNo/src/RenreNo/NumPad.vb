' An on-screen number pad that types into the window that was active when it opened. On load, each
' digit button and the backspace button gets a background image from the IMAGES folder beside the
' executable, and all their clicks go to one handler. That handler reactivates the stored window,
' then sends keys through mdlCommon.SpaceBarKeys.
Namespace RenreNo
Public Class NumPad
#Region "Declarations"

    Declare Function SetActiveWindow Lib "user32" (ByVal hwnd As Long) As Long
    ' The window that was active when the pad opened: the pad's keys are typed into it.
    Dim hTarget As Long

#End Region

#Region "Form"
    Private Sub NumPad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            '=== Affectation des images pour avoir la "couleur" grise sous Win32
            Dim oButt() = New Button() {NumButt1, NumButt2, NumButt3, NumButt4, NumButt5, NumButt6, NumButt7, NumButt8, NumButt9,
                                       NumButt0, NumButt00, NumButt000}
            ' Entries pair by index with oButt, so both arrays need the same length and order.
            Dim sImg() As String = {"1", ".", "3", ".", ".", ".", ".", ".", ".", "0", ".", "√"}

            For i = 0 To oButt.Length - 1
                oButt(i).BackgroundImage = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & "IMAGES\" & sImg(i) & ".jpg")
                AddHandler oButt(i).Click, AddressOf Button_Clicked
            Next

            NumBack.BackgroundImage = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & "IMAGES\<.jpg")
            AddHandler NumBack.Click, AddressOf Button_Clicked
            ' Captured once at load, so later focus changes don't move the target.
            hTarget = ActiveForm.Handle.ToInt64()
        Catch ex As Exception
            AddLog(ex, True)
        End Try
    End Sub

    Private Sub Button_Clicked(ByVal sender As Button, e As EventArgs)
        ' Activating the target first makes the keystrokes go to it rather than the pad.
        Dim hBarcode = SetActiveWindow(hTarget)   'En retour, l'ancien Handle de la fenêtre avec le focus
        If sender.Name = NumBack.Name Then
            mdlCommon.SpaceBarKeys("{BACKSPACE}")
        ElseIf sender.Name.Replace("NumButt", "") = "." Then
            mdlCommon.SpaceBarKeys(".")
            mdlCommon.SpaceBarKeys(".")
        ElseIf sender.Name.Replace("NumButt", "") = "√" Then
            mdlCommon.SpaceBarKeys(".")
            mdlCommon.SpaceBarKeys(".")
            mdlCommon.SpaceBarKeys(".")
        Else
            ' The key text is the button name minus "NumButt", so NumButt00 sends "00".
            mdlCommon.SpaceBarKeys("" & sender.Name.Replace("NumButt", ""))
        End If
    End Sub

#End Region

End Class
End Namespace
