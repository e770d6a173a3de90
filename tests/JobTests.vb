Imports System.Runtime.ExceptionServices
Imports InfragisticsTest
Imports Xunit

' The forms share one Windows Forms thread state, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test a job, through Form1 and Form2 as the program joins them.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Show raises the form's Load event before it returns, so Form1's load handling has run before
    ''' a test reads its controls; each test disposes the form through Using.
    ''' </summary>
    Private Shared Function ShownForm1() As Form1
        Dim f1 As New Form1()
        f1.Show()
        Return f1
    End Function

    ''' <summary>
    ''' SubItems(0) is the item's own text, so the array is the main column's text followed by each
    ''' sub-item's text, in column order.
    ''' </summary>
    Private Shared Function ItemTexts(ByVal item As ListViewItem) As String()
        Return item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()
    End Function

    ''' <summary>
    ''' Clicks Display On New Form and runs check on the Form2 dialog while it is open, then closes it.
    ''' </summary>
    Private Shared Sub WithForm2(ByVal f1 As Form1, ByVal check As Action(Of Form2))
        ' An assertion that fails inside the dialog's message loop is caught and captured here
        ' rather than left to escape that loop, and is rethrown with its original stack once the
        ' click has returned.
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim onIdle As EventHandler = Nothing
        ' Idle fires from the message loop the click starts; the handler waits until a Form2 is
        ' among the open forms, then unhooks itself so check runs only once.
        onIdle = Sub()
                     Dim f2 = Application.OpenForms.OfType(Of Form2)().FirstOrDefault()
                     If f2 Is Nothing Then Return
                     RemoveHandler Application.Idle, onIdle
                     Try
                         check(f2)
                     Catch ex As Exception
                         failure = ExceptionDispatchInfo.Capture(ex)
                     End Try
                     ' Closing the dialog ends its modal loop, which lets the PerformClick below
                     ' return; this runs even when check failed.
                     f2.Close()
                 End Sub
        AddHandler Application.Idle, onIdle
        f1.btnNew.PerformClick()
        ' Removing the handler again covers a click that opened no Form2, so the handler cannot
        ' fire during a later test.
        RemoveHandler Application.Idle, onIdle
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    <Fact>
    Public Sub Start_ShowsEmptyListAndDisablesDisplayButtons()
        Using f1 = ShownForm1()
            Assert.False(f1.btnLocal.Enabled)
            Assert.False(f1.btnNew.Enabled)
            ' Header texts come in display order: the main column, then the three sub-item
            ' columns.
            Assert.Equal({"Customer", "Address", "Address 2", "State"}, f1.lvCustomer.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text))
            Assert.Empty(f1.lvCustomer.Items)
        End Using
    End Sub

    <Fact>
    Public Sub LoadBO_Loads150CustomersEachClickAndEnablesDisplay()
        Using f1 = ShownForm1()
            f1.btnLoad.PerformClick()
            Dim rows = f1.Customer1.CurrentDataTable.Rows
            Assert.Equal(150, rows.Count)
            ' ItemArray order is key, name, first address, second address, state; row n holds key
            ' n, the name Customer followed by n, and n Maple Street, so row 0 has key 1.
            Assert.Equal(New Object() {1, "Customer1", "1 Maple Street", "San Diego", "CA"}, rows(0).ItemArray)
            Assert.Equal(New Object() {150, "Customer150", "150 Maple Street", "San Diego", "CA"}, rows(149).ItemArray)
            Assert.True(f1.btnLocal.Enabled)
            Assert.True(f1.btnNew.Enabled)

            ' A second load must still leave 150 rows ending at Customer150, so loading replaces
            ' the rows rather than adding another 150.
            f1.btnLoad.PerformClick()
            Assert.Equal(150, rows.Count)
            Assert.Equal(New Object() {150, "Customer150", "150 Maple Street", "San Diego", "CA"}, rows(149).ItemArray)
        End Using
    End Sub

    <Fact>
    Public Sub DisplayLocal_ListsEachCustomerAndLoadBOClearsTheList()
        Using f1 = ShownForm1()
            f1.btnLoad.PerformClick()
            f1.btnLocal.PerformClick()
            Assert.Equal(150, f1.lvCustomer.Items.Count)
            ' The list leaves out the key: four texts, name first, under the four headers checked
            ' at start.
            Assert.Equal({"Customer1", "1 Maple Street", "San Diego", "CA"}, ItemTexts(f1.lvCustomer.Items(0)))
            Assert.Equal({"Customer150", "150 Maple Street", "San Diego", "CA"}, ItemTexts(f1.lvCustomer.Items(149)))
            ' Tag holds the row's key, which is 150 for the last customer.
            Assert.Equal(150, f1.lvCustomer.Items(149).Tag)

            ' Loading again empties the list, and Display Local then rebuilds it from the reloaded
            ' rows.
            f1.btnLoad.PerformClick()
            Assert.Empty(f1.lvCustomer.Items)
            f1.btnLocal.PerformClick()
            Assert.Equal(150, f1.lvCustomer.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DisplayOnNewForm_OpensDialogAlreadyListingTheCustomers()
        Using f1 = ShownForm1()
            f1.btnLoad.PerformClick()
            WithForm2(f1, Sub(f2)
                              ' Modal shows the dialog was opened with ShowDialog, which is why
                              ' WithForm2 works through Application.Idle rather than after the
                              ' click returns.
                              Assert.True(f2.Modal)
                              Assert.Equal(150, f2.lvCustomer.Items.Count)
                              Assert.Equal({"Customer150", "150 Maple Street", "San Diego", "CA"}, ItemTexts(f2.lvCustomer.Items(149)))
                          End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ClearList_EmptiesForm2ListAndKeepsTheCustomers()
        Using f1 = ShownForm1()
            f1.btnLoad.PerformClick()
            WithForm2(f1, Sub(f2)
                              f2.btnClear.PerformClick()
                              Assert.Empty(f2.lvCustomer.Items)
                          End Sub)
            ' This is checked after the dialog has closed: clearing Form2's list left Form1's 150
            ' rows in place.
            Assert.Equal(150, f1.Customer1.CurrentDataTable.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ReQuery_RefillsForm2ListFromForm1sCustomersWithRowsAddedSince()
        Using f1 = ShownForm1()
            f1.btnLoad.PerformClick()
            WithForm2(f1, Sub(f2)
                              f2.btnClear.PerformClick()
                              ' Form1 is disabled under the dialog, so the new row is added in code.
                              f1.Customer1.Add()
                              ' Add appends a row and makes it current, so these assignments are
                              ' meant to fill the new 151st row, which the assertion checks as
                              ' item 150.
                              f1.Customer1.cu_pk = 151
                              f1.Customer1.cu_Name = "Customer151"
                              f1.Customer1.cu_Address1 = "151 Maple Street"
                              f1.Customer1.cu_Address2 = "San Diego"
                              f1.Customer1.cu_State = "CA"
                              ' Requery reads Form1's customers again, so the list must now hold
                              ' 151 items, including the row added above.
                              f2.btnRequery.PerformClick()
                              Assert.Equal(151, f2.lvCustomer.Items.Count)
                              Assert.Equal({"Customer151", "151 Maple Street", "San Diego", "CA"}, ItemTexts(f2.lvCustomer.Items(150)))
                          End Sub)
        End Using
    End Sub

End Class
