<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits MicroFour.StrataFrame.UI.Windows.Forms.StandardForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ListViewPopulationSettings1 As MicroFour.StrataFrame.UI.ListViewPopulationSettings = New MicroFour.StrataFrame.UI.ListViewPopulationSettings
        Dim ListViewPopulationColumn1 As MicroFour.StrataFrame.UI.ListViewPopulationColumn = New MicroFour.StrataFrame.UI.ListViewPopulationColumn
        Dim ListViewPopulationColumn2 As MicroFour.StrataFrame.UI.ListViewPopulationColumn = New MicroFour.StrataFrame.UI.ListViewPopulationColumn
        Dim ListViewPopulationColumn3 As MicroFour.StrataFrame.UI.ListViewPopulationColumn = New MicroFour.StrataFrame.UI.ListViewPopulationColumn
        Dim ListViewPopulationColumn4 As MicroFour.StrataFrame.UI.ListViewPopulationColumn = New MicroFour.StrataFrame.UI.ListViewPopulationColumn
        Dim UltraListViewSubItemColumn1 As Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn = New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn("SubItemColumn 0")
        Dim UltraListViewSubItemColumn2 As Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn = New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn("SubItemColumn 1")
        Dim UltraListViewSubItemColumn3 As Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn = New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn("SubItemColumn 2")
        Me.btnLoad = New MicroFour.StrataFrame.UI.Windows.Forms.Button
        Me.btnLocal = New MicroFour.StrataFrame.UI.Windows.Forms.Button
        Me.btnNew = New MicroFour.StrataFrame.UI.Windows.Forms.Button
        Me.lvCustomer = New MicroFour.StrataFrame.UI.Windows.Forms.Infragistics.UltraListView
        Me.Customer1 = New InfragisticsTest.Customer(Me.components)
        CType(Me.lvCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(86, 17)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.ParentContainer = Me
        Me.btnLoad.Size = New System.Drawing.Size(89, 44)
        Me.btnLoad.TabIndex = 0
        Me.btnLoad.Text = "Load BO"
        '
        'btnLocal
        '
        Me.btnLocal.Location = New System.Drawing.Point(208, 16)
        Me.btnLocal.Name = "btnLocal"
        Me.btnLocal.ParentContainer = Me
        Me.btnLocal.Size = New System.Drawing.Size(89, 44)
        Me.btnLocal.TabIndex = 1
        Me.btnLocal.Text = "Display Local"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(330, 16)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.ParentContainer = Me
        Me.btnNew.Size = New System.Drawing.Size(89, 44)
        Me.btnNew.TabIndex = 2
        Me.btnNew.Text = "Display On New Form"
        '
        'lvCustomer
        '
        Me.lvCustomer.CausesValidation = False
        Me.lvCustomer.ItemSettings.AllowEdit = Infragistics.Win.DefaultableBoolean.[False]
        Me.lvCustomer.Location = New System.Drawing.Point(12, 82)
        Me.lvCustomer.MainColumn.Text = "Customer"
        Me.lvCustomer.MainColumn.Width = 120
        Me.lvCustomer.Name = "lvCustomer"
        Me.lvCustomer.ParentContainer = Me
        Me.lvCustomer.PopulateOnFormLoad = MicroFour.StrataFrame.UI.PopulateOnLoadOptions.None
        ListViewPopulationColumn1.FormatString = "{0}"
        ListViewPopulationColumn1.PopulationType = MicroFour.StrataFrame.UI.ListViewColumnPopulationType.Normal
        ListViewPopulationColumn2.FormatString = "{1}"
        ListViewPopulationColumn2.PopulationType = MicroFour.StrataFrame.UI.ListViewColumnPopulationType.Normal
        ListViewPopulationColumn3.FormatString = "{2}"
        ListViewPopulationColumn3.PopulationType = MicroFour.StrataFrame.UI.ListViewColumnPopulationType.Normal
        ListViewPopulationColumn4.FormatString = "{3}"
        ListViewPopulationColumn4.PopulationType = MicroFour.StrataFrame.UI.ListViewColumnPopulationType.Normal
        ListViewPopulationSettings1.BusinessObjectType = "InfragisticsTest.Customer"
        ListViewPopulationSettings1.DisplayFieldNames.AddRange(New String() {"cu_Name", "cu_Address1", "cu_Address2", "cu_State"})
        ListViewPopulationSettings1.FormatColumns.AddRange(New MicroFour.StrataFrame.UI.ListViewPopulationColumn() {ListViewPopulationColumn1, ListViewPopulationColumn2, ListViewPopulationColumn3, ListViewPopulationColumn4})
        ListViewPopulationSettings1.FormatString = "{0}"
        ListViewPopulationSettings1.MethodToExecute = "CopyDataFrom;MicroFour.StrataFrame.Business.BusinessLayerBase,MicroFour.StrataFrame.Bu" & _
            "siness.BusinessCloneDataType"
        ListViewPopulationSettings1.ValueMember = "cu_pk"
        Me.lvCustomer.PopulationDataSourceSettings = ListViewPopulationSettings1
        Me.lvCustomer.Size = New System.Drawing.Size(480, 176)
        UltraListViewSubItemColumn1.Key = "SubItemColumn 0"
        UltraListViewSubItemColumn1.Text = "Address"
        UltraListViewSubItemColumn1.Width = 140
        UltraListViewSubItemColumn2.Key = "SubItemColumn 1"
        UltraListViewSubItemColumn2.Text = "Address 2"
        UltraListViewSubItemColumn2.Width = 120
        UltraListViewSubItemColumn3.Key = "SubItemColumn 2"
        UltraListViewSubItemColumn3.Text = "State"
        UltraListViewSubItemColumn3.Width = 50
        Me.lvCustomer.SubItemColumns.AddRange(New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn() {UltraListViewSubItemColumn1, UltraListViewSubItemColumn2, UltraListViewSubItemColumn3})
        Me.lvCustomer.TabIndex = 3
        Me.lvCustomer.Text = "UltraListView1"
        Me.lvCustomer.View = Infragistics.Win.UltraWinListView.UltraListViewStyle.Details
        Me.lvCustomer.ViewSettingsDetails.FullRowSelect = True
        '
        'Customer1
        '
        Me.Customer1.ParentContainer = Me
        Me.Customer1.SynchronizingObject = Me
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoShowSaveChangesMessage = False
        Me.ClientSize = New System.Drawing.Size(504, 270)
        Me.Controls.Add(Me.lvCustomer)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnLocal)
        Me.Controls.Add(Me.btnLoad)
        Me.Name = "Form1"
        Me.PrimaryBusinessObject = Me.Customer1
        Me.Text = "Form1"
        CType(Me.lvCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnLoad As MicroFour.StrataFrame.UI.Windows.Forms.Button
    Friend WithEvents lvCustomer As MicroFour.StrataFrame.UI.Windows.Forms.Infragistics.UltraListView
    Friend WithEvents btnNew As MicroFour.StrataFrame.UI.Windows.Forms.Button
    Friend WithEvents btnLocal As MicroFour.StrataFrame.UI.Windows.Forms.Button
    Friend WithEvents Customer1 As InfragisticsTest.Customer

End Class
