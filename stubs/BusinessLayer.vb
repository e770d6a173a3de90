' Stand-in for MicroFour.StrataFrame.Business, the business objects of the StrataFrame application
' framework, which can't be had here. A business object keeps its rows in an in-memory DataTable
' whose columns come from CreateTableSchema; nothing is read from or saved to a database.
Imports System.ComponentModel
Imports System.Runtime.Serialization

Namespace MicroFour.StrataFrame.Security

    Public Class PermissionInfo
    End Class

End Namespace

Namespace MicroFour.StrataFrame.Business

    Public Enum BusinessCloneDataType
        MemberwiseClone
    End Enum

    Public MustInherit Class BusinessLayerBase
        Inherits Component
    End Class

    <Serializable()> _
    Public MustInherit Class BusinessLayer
        Inherits BusinessLayerBase
        Implements ISerializable, ICustomTypeDescriptor

        Private _CurrentDataTable As DataTable
        Friend CurrentRowIndex As Integer = -1

        Public Event CheckRulesOnCurrentRow(ByVal e As CheckRulesEventArgs)
        Public Event SetDefaultValues()

        Public Sub New()
        End Sub

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            _CurrentDataTable = DirectCast(info.GetValue("Rows", GetType(DataTable)), DataTable)
            CurrentRowIndex = info.GetInt32("CurrentRowIndex")
        End Sub

        Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
            info.AddValue("Rows", CurrentDataTable)
            info.AddValue("CurrentRowIndex", CurrentRowIndex)
        End Sub

        ''' <summary>
        ''' No primary key is set on the table, so rows may repeat PrimaryKeyFields' values.
        ''' </summary>
        Public ReadOnly Property CurrentDataTable As DataTable
            Get
                If _CurrentDataTable Is Nothing Then
                    _CurrentDataTable = New DataTable(TableName)
                    _CurrentDataTable.Columns.AddRange(CreateTableSchema())
                End If
                Return _CurrentDataTable
            End Get
        End Property

        Public ReadOnly Property CurrentRow As DataRow
            Get
                Return CurrentDataTable.Rows(CurrentRowIndex)
            End Get
        End Property

        ''' <summary>
        ''' Appends a new row and makes it the current row.
        ''' </summary>
        Public Sub Add()
            CurrentDataTable.Rows.Add(CurrentDataTable.NewRow())
            CurrentRowIndex = CurrentDataTable.Rows.Count - 1
            RaiseEvent SetDefaultValues()
        End Sub

        ''' <summary>
        ''' Replaces this object's rows with a copy of the source's, so later changes to either leave
        ''' the other alone.
        ''' </summary>
        Public Sub CopyDataFrom(ByVal source As BusinessLayerBase, ByVal cloneType As BusinessCloneDataType)
            _CurrentDataTable = DirectCast(source, BusinessLayer).CurrentDataTable.Copy()
            CurrentRowIndex = 0
        End Sub

        Public Property ParentContainer As ContainerControl
        Public Property SynchronizingObject As ISynchronizeInvoke
        Public Overridable Property RequiredFields As New RequiredFieldsCollection
        Public Overridable Property ParentRelationship As IBusinessParentRelationship

        Protected MustOverride ReadOnly Property AllFieldNames As String
        Public MustOverride ReadOnly Property Database As String
        Public MustOverride ReadOnly Property PrimaryKeyFields As String()
        Public MustOverride ReadOnly Property TableName As String
        Public MustOverride ReadOnly Property TableSchema As String
        Protected MustOverride Function CreateTableSchema() As DataColumn()
        Public MustOverride ReadOnly Property AllFieldsList As List(Of String)
        Public MustOverride ReadOnly Property FieldDbTypes As Dictionary(Of String, DbType)
        Public MustOverride ReadOnly Property FieldEnums As BusinessLayerFieldEnumDictionary
        Public MustOverride ReadOnly Property FieldLengths As Dictionary(Of String, Integer)
        Public MustOverride ReadOnly Property FieldNativeDbTypes As Dictionary(Of String, Integer)
        Public MustOverride ReadOnly Property FieldPermissionKeys As Dictionary(Of String, String)
        Public MustOverride Function GetFieldEnumType() As Type
        Protected MustOverride Function CreateNewFieldSecurityEventArgs(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As Security.PermissionInfo) As CheckFieldSecurityEventArgsBase
        Protected MustOverride Sub OnCheckFieldSecurity(ByVal e As CheckFieldSecurityEventArgsBase)
        Protected MustOverride ReadOnly Property AreCustomDescriptorsEvaluated As Boolean
        Protected MustOverride ReadOnly Property PropertyDescriptors As PropertyDescriptorDictionary

#Region "Broken Rules"
        ''' <summary>
        ''' Each broken rule is {field, message, message key}; one of the last two is Nothing.
        ''' </summary>
        Public ReadOnly Property BrokenRules As New List(Of String())

        Protected Sub AddBrokenRule(ByVal Field As System.Enum, ByVal ErrorMessage As String)
            AddBrokenRule(Field.ToString(), ErrorMessage)
        End Sub

        Protected Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
            BrokenRules.Add(New String() {FieldName, ErrorMessage, Nothing})
        End Sub

        Protected Sub AddBrokenRuleByKey(ByVal Field As System.Enum, ByVal ErrorMessageKey As String)
            AddBrokenRuleByKey(Field.ToString(), ErrorMessageKey)
        End Sub

        Protected Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
            BrokenRules.Add(New String() {FieldName, Nothing, ErrorMessageKey})
        End Sub
#End Region

#Region "ICustomTypeDescriptor"
        ''' <summary>
        ''' Data binding reads the fields through the subclass's PropertyDescriptors.
        ''' </summary>
        Private Function GetFieldProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Dim fields(PropertyDescriptors.Count - 1) As PropertyDescriptor
            PropertyDescriptors.Values.CopyTo(fields, 0)
            Return New PropertyDescriptorCollection(fields)
        End Function

        ''' <summary>
        ''' The attributes filter is ignored here, so every descriptor in PropertyDescriptors comes
        ''' back, whereas ICustomTypeDescriptor.GetProperties with attributes is meant to return
        ''' only the properties that match them.
        ''' </summary>
        Private Function GetFieldProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return GetFieldProperties()
        End Function

        Private Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
            Return TypeDescriptor.GetAttributes(Me, True)
        End Function

        Private Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
            Return TypeDescriptor.GetClassName(Me, True)
        End Function

        Private Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
            Return TypeDescriptor.GetComponentName(Me, True)
        End Function

        Private Function GetConverter() As TypeConverter Implements ICustomTypeDescriptor.GetConverter
            Return TypeDescriptor.GetConverter(Me, True)
        End Function

        Private Function GetDefaultEvent() As EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
            Return TypeDescriptor.GetDefaultEvent(Me, True)
        End Function

        Private Function GetDefaultProperty() As PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
            Return TypeDescriptor.GetDefaultProperty(Me, True)
        End Function

        Private Function GetEditor(ByVal editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
            Return TypeDescriptor.GetEditor(Me, editorBaseType, True)
        End Function

        Private Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return TypeDescriptor.GetEvents(Me, True)
        End Function

        Private Function GetEvents(ByVal attributes() As Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return TypeDescriptor.GetEvents(Me, attributes, True)
        End Function

        Private Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
            Return Me
        End Function
#End Region

    End Class

    Public MustInherit Class FieldPropertyDescriptor
        Inherits PropertyDescriptor

        Protected Sub New(ByVal name As String)
            MyBase.New(name, Nothing)
        End Sub

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
            Return False
        End Function

        Public Overrides Sub ResetValue(ByVal component As Object)
        End Sub

        Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
            Return False
        End Function
    End Class

    Public Class PropertyDescriptorDictionary
        Inherits Dictionary(Of String, PropertyDescriptor)

        Public Sub New(ByVal capacity As Integer)
            MyBase.New(capacity)
        End Sub
    End Class

    Public Class BusinessLayerFieldEnumDictionary
        Inherits Dictionary(Of String, System.Enum)

        Public Sub New(ByVal capacity As Integer)
            MyBase.New(capacity)
        End Sub
    End Class

    Public Class RequiredFieldsCollection
        Inherits List(Of String)
    End Class

    Public Interface IBusinessParentRelationship
    End Interface

    <AttributeUsage(AttributeTargets.Property)> _
    Public Class BusinessFieldDisplayInEditorAttribute
        Inherits Attribute
    End Class

    Public Class CheckRulesEventArgs
        Inherits EventArgs
    End Class

    Public MustInherit Class CheckFieldSecurityEventArgsBase
        Inherits EventArgs

        Protected Sub New(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As Security.PermissionInfo)
            Me.Field = Field
            Me.CustomField = CustomField
            Me.PermissionKey = PermissionKey
            Me.Permission = Perm
        End Sub

        Public ReadOnly Property Field As System.Enum
        Public ReadOnly Property CustomField As String
        Public ReadOnly Property PermissionKey As String
        Public ReadOnly Property Permission As Security.PermissionInfo
    End Class

    Public Class CheckFieldSecurityEventArgs(Of T)
        Inherits CheckFieldSecurityEventArgsBase

        Public Sub New(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As Security.PermissionInfo)
            MyBase.New(Field, CustomField, PermissionKey, Perm)
        End Sub
    End Class

End Namespace
