' Stand-in for the list control of Infragistics.Win (Infragistics.Win.UltraWinListView), which can't be
' had here. UltraListView is a System.Windows.Forms.ListView: in details view it shows the main column,
' then the sub-item columns in order.
Imports System.ComponentModel

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

End Namespace

Namespace Infragistics.Win.UltraWinListView

    Public Enum UltraListViewStyle
        Details = System.Windows.Forms.View.Details
    End Enum

    Public Class UltraListViewSubItemColumn
        Inherits ColumnHeader

        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub

        Public Property Key As String
    End Class

    Public Class UltraListViewItemSettings
        Public Property AllowEdit As DefaultableBoolean
    End Class

    Public Class UltraListViewDetailsSettings
        Public Property FullRowSelect As Boolean
    End Class

    Public Class UltraListView
        Inherits ListView
        Implements ISupportInitialize

        Public ReadOnly Property MainColumn As New ColumnHeader
        Public ReadOnly Property SubItemColumns As New List(Of UltraListViewSubItemColumn)
        Public ReadOnly Property ItemSettings As New UltraListViewItemSettings
        Public ReadOnly Property ViewSettingsDetails As New UltraListViewDetailsSettings

        Public Shadows Property View As UltraListViewStyle
            Get
                Return CType(MyBase.View, UltraListViewStyle)
            End Get
            Set(ByVal value As UltraListViewStyle)
                MyBase.View = CType(value, System.Windows.Forms.View)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' Applies what the designer set: the columns, and the item and details settings.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Columns.Add(MainColumn)
            Columns.AddRange(SubItemColumns.ToArray())
            LabelEdit = ItemSettings.AllowEdit <> DefaultableBoolean.False
            FullRowSelect = ViewSettingsDetails.FullRowSelect
        End Sub
    End Class

End Namespace
