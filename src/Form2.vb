' Shows the caller's Customer business object in its own list view. One button empties the list,
' and another fills it again from that object.
Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.UI

Public Class Form2
    Inherits MicroFour.StrataFrame.UI.Windows.Forms.StandardForm

    Public Sub New(ByVal Customers As Customer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        _Customers = Customers

    End Sub

    ''' <summary>
    ''' Set only in the constructor, and the list view's data source.
    ''' </summary>
    Private _Customers As Customer

    Private Sub lvCustomer_ListPopulating(ByVal sender As Object, ByVal e As MicroFour.StrataFrame.UI.ListPopulatingEventArgs) Handles lvCustomer.ListPopulating
        e.Parameters(0).Value = _Customers
        e.Parameters(1).Value = BusinessCloneDataType.MemberwiseClone
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        lvCustomer.Items.Clear()
    End Sub

    Private Sub btnRequery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRequery.Click
        lvCustomer.Requery()
    End Sub

End Class
