' Declares the fields of a Windows Forms balance sheet window, runs the designer setup when the
' window is created, and releases the designer component container along with the base form.
Namespace RenreNo
Partial Public Class BalanceSheet
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private DesignerComponents As System.ComponentModel.IContainer

    ''' <summary>
    ''' Starts True, and field initializers run before the constructor body, so the value is already
    ''' set when InitializeComponent runs.
    ''' </summary>
    Private SuppressCheckHandling As Boolean = True
    Private ce4695c0239264297164b5c1423d75958 As New ComboBox
    Private cea16362b69c819e57f1549764a53fbf7 As Boolean = False

    ''' <summary>
    ''' In Visual Basic an upper bound of 5 gives six elements, indexed 0 to 5; the arrays below
    ''' with bounds 3 and 2 hold four and three.
    ''' </summary>
    Dim ca5733973ce73a0361825bdb509de0f9a(5) As String
    Dim SortedColumnNames(5) As String
    Dim cdf624b6208209862da3dc7ca12dad973(5) As ComponentModel.ListSortDirection
    Dim SortSlotDirections(5) As ComponentModel.ListSortDirection

    Dim c7539d5c0c6f9793284ec8dabf60623d2(3) As Integer
    Dim cbf1ff79167a9a65f8301115657e9c3dd(3) As Integer
    Dim c6da4ab4268491fc9733676700b979559(2) As Integer
    Dim c0718238b681eb975b2b93a6dc37bc3c5(2) As Integer
    Dim ce8f009ff0b71deb8fecf1290c9c32eed(2) As Integer
    Dim cfc6a21ed8b1576f1d2c2b484d8b41207(2) As Integer
    Dim c6b24af5678917a257f150aa0bb80c04d(2) As Integer

    Dim cd33f6d9ca67655b6cf61e588175b5919(2) As Boolean
    Dim c88c93a562f4158fad2fd7c1d3daf408b(2) As Boolean
    Dim cb2f4a1ea3deaf5308246a4fbc3a682f1(2) As Boolean
    Dim c73e1485ea9b120b7f6515233125944aa(2) As Boolean
    Dim cd6171aff9be329d621228542b748942d(2) As Boolean

    Dim c17a6edd4bf5808c406ed1264b4f5a637(2) As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if releasing the container throws.
        Try
            ' disposing is False on the finalizer path, where the container must not be touched.
            If disposing AndAlso DesignerComponents IsNot Nothing Then
                DesignerComponents.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

End Namespace
