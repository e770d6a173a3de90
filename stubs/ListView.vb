' Stand-in for the StrataFrame application framework's list on the Infragistics list control, and
' its population settings (MicroFour.StrataFrame.UI), which can't be had here. Requery lists the rows
' of a new business object that MethodToExecute fills.
Imports System.ComponentModel
Imports MicroFour.StrataFrame.Business

Namespace MicroFour.StrataFrame.UI

    Public Enum PopulateOnLoadOptions
        None
        FormLoad
    End Enum

    Public Enum ListViewColumnPopulationType
        Normal
    End Enum

    Public Class ListViewPopulationColumn
        Public Property FormatString As String
        Public Property PopulationType As ListViewColumnPopulationType
    End Class

    Public Class ListViewPopulationSettings
        Public Property BusinessObjectType As String
        Public ReadOnly Property DisplayFieldNames As New List(Of String)
        Public Property FormatString As String
        Public ReadOnly Property FormatColumns As New List(Of ListViewPopulationColumn)
        ''' <summary>
        ''' "MethodName;ParameterType1,ParameterType2": the method that fills the business object.
        ''' </summary>
        Public Property MethodToExecute As String
        Public Property ValueMember As String
    End Class

    Public Class ListPopulatingParameter
        Public Property Value As Object
    End Class

    Public Class ListPopulatingEventArgs
        Inherits EventArgs

        Public ReadOnly Property Parameters As New List(Of ListPopulatingParameter)
    End Class

End Namespace

Namespace MicroFour.StrataFrame.UI.Windows.Forms.Infragistics

    Public Class UltraListView
        Inherits Global.Infragistics.Win.UltraWinListView.UltraListView

        ''' <summary>
        ''' Raised by Requery; the handler sets one value per parameter type of MethodToExecute.
        ''' </summary>
        Public Event ListPopulating(ByVal sender As Object, ByVal e As ListPopulatingEventArgs)

        Public Property PopulateOnFormLoad As PopulateOnLoadOptions = PopulateOnLoadOptions.FormLoad
        Public Property PopulationDataSourceSettings As New ListViewPopulationSettings

        Private _ParentContainer As ContainerControl
        Public Property ParentContainer As ContainerControl
            Get
                Return _ParentContainer
            End Get
            Set(ByVal value As ContainerControl)
                _ParentContainer = value
                Dim parentForm = TryCast(value, Form)
                If parentForm IsNot Nothing Then AddHandler parentForm.Load, AddressOf ParentContainer_Load
            End Set
        End Property

        Private Sub ParentContainer_Load(ByVal sender As Object, ByVal e As EventArgs)
            If PopulateOnFormLoad <> PopulateOnLoadOptions.None Then Requery()
        End Sub

        ''' <summary>
        ''' Creates a BusinessObjectType, fills it by calling MethodToExecute with the values that the
        ''' ListPopulating handler gave, and lists one item per row: column i shows FormatColumns(i)
        ''' over the DisplayFieldNames values, and the item's Tag holds the ValueMember value.
        ''' </summary>
        Public Sub Requery()
            Dim settings = PopulationDataSourceSettings
            Dim method = settings.MethodToExecute.Split(";"c)
            Dim parameterTypes = method(1).Split(","c).Select(AddressOf FindType).ToArray()
            Dim e As New ListPopulatingEventArgs()
            For Each parameterType In parameterTypes
                e.Parameters.Add(New ListPopulatingParameter())
            Next
            RaiseEvent ListPopulating(Me, e)

            Dim bo = DirectCast(Activator.CreateInstance(FindType(settings.BusinessObjectType)), BusinessLayer)
            bo.GetType().GetMethod(method(0), parameterTypes).Invoke(bo, e.Parameters.Select(Function(p) p.Value).ToArray())
            Dim fields = TypeDescriptor.GetProperties(bo)

            BeginUpdate()
            Items.Clear()
            For row = 0 To bo.CurrentDataTable.Rows.Count - 1
                bo.CurrentRowIndex = row
                Dim values = settings.DisplayFieldNames.Select(Function(name) fields(name).GetValue(bo)).ToArray()
                Dim texts = settings.FormatColumns.Select(Function(column) String.Format(column.FormatString, values)).ToArray()
                Items.Add(New ListViewItem(texts) With {.Tag = fields(settings.ValueMember).GetValue(bo)})
            Next
            EndUpdate()
        End Sub

        Private Shared Function FindType(ByVal name As String) As Type
            Return AppDomain.CurrentDomain.GetAssemblies().Select(Function(a) a.GetType(name)).First(Function(t) t IsNot Nothing)
        End Function
    End Class

End Namespace
