<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Dim ListViewPopulationSettings1 As MicroFour.StrataFrame.UI.ListViewPopulationSettings = New MicroFour.StrataFrame.UI.ListViewPopulationSettings
        Dim ListViewPopulationColumn1 As MicroFour.StrataFrame.UI.ListViewPopulationColumn = New MicroFour.StrataFrame.UI.ListViewPopulationColumn
        Dim ListViewPopulationColumn2 As MicroFour.StrataFrame.UI.ListViewPopulationColumn = New MicroFour.StrataFrame.UI.ListViewPopulationColumn
        Dim ListViewPopulationColumn3 As MicroFour.StrataFrame.UI.ListViewPopulationColumn = New MicroFour.StrataFrame.UI.ListViewPopulationColumn
        Dim ListViewPopulationColumn4 As MicroFour.StrataFrame.UI.ListViewPopulationColumn = New MicroFour.StrataFrame.UI.ListViewPopulationColumn
        Dim UltraListViewSubItemColumn1 As Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn = New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn("SubItemColumn 0")
        Dim UltraListViewSubItemColumn2 As Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn = New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn("SubItemColumn 1")
        Dim UltraListViewSubItemColumn3 As Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn = New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn("SubItemColumn 2")
        Me.lvCustomer = New MicroFour.StrataFrame.UI.Windows.Forms.Infragistics.UltraListView
        Me.btnRequery = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        CType(Me.lvCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lvCustomer
        '
        Me.lvCustomer.CausesValidation = False
        Me.lvCustomer.ItemSettings.AllowEdit = Infragistics.Win.DefaultableBoolean.[False]
        Me.lvCustomer.Location = New System.Drawing.Point(12, 58)
        Me.lvCustomer.MainColumn.Text = "Customer"
        Me.lvCustomer.MainColumn.Width = 120
        Me.lvCustomer.Name = "lvCustomer"
        Me.lvCustomer.ParentContainer = Me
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
        Me.lvCustomer.Size = New System.Drawing.Size(526, 208)
        UltraListViewSubItemColumn1.Key = "SubItemColumn 0"
        UltraListViewSubItemColumn1.Text = "Address 1"
        UltraListViewSubItemColumn1.Width = 120
        UltraListViewSubItemColumn2.Key = "SubItemColumn 1"
        UltraListViewSubItemColumn2.Text = "Address 2"
        UltraListViewSubItemColumn2.Width = 120
        UltraListViewSubItemColumn3.Key = "SubItemColumn 2"
        UltraListViewSubItemColumn3.Text = "State"
        UltraListViewSubItemColumn3.Width = 40
        Me.lvCustomer.SubItemColumns.AddRange(New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn() {UltraListViewSubItemColumn1, UltraListViewSubItemColumn2, UltraListViewSubItemColumn3})
        Me.lvCustomer.TabIndex = 0
        Me.lvCustomer.Text = "UltraListView1"
        Me.lvCustomer.View = Infragistics.Win.UltraWinListView.UltraListViewStyle.Details
        Me.lvCustomer.ViewSettingsDetails.FullRowSelect = True
        '
        'btnRequery
        '
        Me.btnRequery.Location = New System.Drawing.Point(361, 12)
        Me.btnRequery.Name = "btnRequery"
        Me.btnRequery.Size = New System.Drawing.Size(75, 23)
        Me.btnRequery.TabIndex = 1
        Me.btnRequery.Text = "ReQuery"
        Me.btnRequery.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(115, 12)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 2
        Me.btnClear.Text = "Clear List"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 276)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnRequery)
        Me.Controls.Add(Me.lvCustomer)
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.Text = "Form2"
        CType(Me.lvCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvCustomer As MicroFour.StrataFrame.UI.Windows.Forms.Infragistics.UltraListView
    Friend WithEvents btnRequery As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
End Class
