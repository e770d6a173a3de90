' Fills a Customer business object in memory with 150 sample rows. The rows can then be shown in
' the list view or passed to Form2. Both dependent buttons stay disabled until a load has
' finished.
Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.UI

Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Neither button has any data to work with until btnLoad has filled Customer1.
        btnLocal.Enabled = False
        btnNew.Enabled = False
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        
        btnLocal.Enabled = False
        btnNew.Enabled = False

        'Clear the existing list and the customers an earlier click loaded
        lvCustomer.Items.Clear()
        Customer1.CurrentDataTable.Clear()

        'Populate a local BusinessObject with data.
        For i = 1 To 150
            With Customer1
                .Add()
                .cu_pk = i
                .cu_Name = "Customer" & i.ToString
                .cu_Address1 = i.ToString & " Maple Street"
                .cu_Address2 = "San Diego"
                .cu_State = "CA"
            End With
        Next

        btnLocal.Enabled = True
        btnNew.Enabled = True
    End Sub

    Private Sub lvCustomer_ListPopulating(ByVal sender As Object, ByVal e As MicroFour.StrataFrame.UI.ListPopulatingEventArgs) Handles lvCustomer.ListPopulating
        ' The list takes its rows from parameter 0, the same Customer1 instance. Parameter 1 makes
        ' it use a memberwise clone.
        e.Parameters(0).Value = Customer1
        e.Parameters(1).Value = BusinessCloneDataType.MemberwiseClone
    End Sub

    Private Sub btnLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocal.Click
        lvCustomer.Requery()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Form2 receives this same Customer1 instance.
        Dim f2 As New Form2(Customer1)
        f2.ShowDialog()
    End Sub
End Class
