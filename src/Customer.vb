' Customer maps rows of the dbo Customer table onto a StrataFrame business object. Each typed
' property reads or writes one column of CurrentRow, so values always belong to whichever row the
' base class currently points at. A shared constructor builds the lookup tables once per
' application domain: the field list, ADO.NET and SQL Server types, lengths, enum values and one
' property descriptor per column. The base class reads these tables through the overridden
' properties. All three instance constructors finish by hooking the rule-check and default-value
' events, so adding a column means updating AllFieldNames, CreateTableSchema, a property, the
' enum, a descriptor and every shared table together.
Option Explicit On
Option Strict On

Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.UI.Windows.Forms
Imports System.ComponentModel

<Serializable()> _
Partial Public Class Customer
    Inherits BusinessLayer

#Region "Required Properties"
    ''' <summary>
    ''' The value is held by the base class. Browsable(False) hides it from the property grid, and
    ''' Hidden stops the designer from writing it into generated code.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property RequiredFields() As MicroFour.StrataFrame.Business.RequiredFieldsCollection
        Get
            Return MyBase.RequiredFields
        End Get
        Set(ByVal value As MicroFour.StrataFrame.Business.RequiredFieldsCollection)
            MyBase.RequiredFields = value
        End Set
    End Property

    ''' <summary>
    ''' Same forwarding and designer hiding as RequiredFields; storage stays in the base class.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property ParentRelationship() As MicroFour.StrataFrame.Business.IBusinessParentRelationship
        Get
            Return MyBase.ParentRelationship
        End Get
        Set(ByVal value As MicroFour.StrataFrame.Business.IBusinessParentRelationship)
            MyBase.ParentRelationship = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The same five columns, in the same order, as CreateTableSchema, _AllFieldsList and the other
    ''' shared tables; a column added in one place must be added in all of them.
    ''' </summary>
    Protected Overrides ReadOnly Property AllFieldNames() As String
        Get
            Return "[cu_pk],[cu_Name],[cu_Address1],[cu_Address2],[cu_State]"
        End Get
    End Property

#Region "Properties"
    Public Overrides ReadOnly Property Database() As String
        Get
            Return "DummyDB"
        End Get
    End Property

    ''' <summary>
    ''' This array is shared, so every instance returns the same array object rather than a copy of
    ''' it.
    ''' </summary>
    Private Shared _PrimaryKeyFields() As String = New String() {"cu_pk"}
    Public Overrides ReadOnly Property PrimaryKeyFields() As String()
        Get
            Return _PrimaryKeyFields
        End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "Customer"
        End Get
    End Property

    Public Overrides ReadOnly Property TableSchema() As String
        Get
            Return "dbo"
        End Get
    End Property

    ''' <summary>
    ''' Builds the empty column layout. Dim cols(4) declares an upper bound of 4, so the array has
    ''' five slots, indices 0 to 4, one per column in AllFieldNames order. cu_pk is Int32 and the
    ''' rest are String, matching the typed properties below.
    ''' </summary>
    Protected Overrides Function CreateTableSchema() As System.Data.DataColumn()
        Dim cols(4) As System.Data.DataColumn

        cols(0) = New System.Data.DataColumn("cu_pk", GetType(Int32))
        cols(1) = New System.Data.DataColumn("cu_Name", GetType(String))
        cols(2) = New System.Data.DataColumn("cu_Address1", GetType(String))
        cols(3) = New System.Data.DataColumn("cu_Address2", GetType(String))
        cols(4) = New System.Data.DataColumn("cu_State", GetType(String))

        Return cols
    End Function
#End Region

#Region "Broken Rules Wrappers"
    ''' <summary>
    ''' The enum overloads let rule code name a field by a CustomerFieldNames member instead of a
    ''' string. The string overloads pass straight through, and the ByKey variants pass a message
    ''' key rather than message text.
    ''' </summary>
    Protected Sub AddBrokenRule(ByVal Field As CustomerFieldNames, ByVal ErrorMessage As String)
        MyBase.AddBrokenRule(Field, ErrorMessage)
    End Sub

    Protected Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
        MyBase.AddBrokenRule(FieldName, ErrorMessage)
    End Sub

    Protected Sub AddBrokenRuleByKey(ByVal Field As CustomerFieldNames, ByVal ErrorMessageKey As String)
        MyBase.AddBrokenRuleByKey(Field, ErrorMessageKey)
    End Sub

    Protected Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
        MyBase.AddBrokenRuleByKey(FieldName, ErrorMessageKey)
    End Sub
#End Region

#Region "Field Information Collections"
    ''' <summary>
    ''' These six backing fields are shared and are filled once in Shared Sub New. Every Customer
    ''' therefore returns the same collection objects, and the properties only hand them out.
    ''' </summary>
    Private Shared _AllFieldsList As List(Of String)
    Public Overrides ReadOnly Property AllFieldsList() As System.Collections.Generic.List(Of String)
        Get
            Return _AllFieldsList
        End Get
    End Property

    Private Shared _FieldDbTypes As Dictionary(Of String, System.Data.DbType)
    Public Overrides ReadOnly Property FieldDbTypes() As System.Collections.Generic.Dictionary(Of String, System.Data.DbType)
        Get
            Return _FieldDbTypes
        End Get
    End Property

    Private Shared _FieldEnums As BusinessLayerFieldEnumDictionary
    Public Overrides ReadOnly Property FieldEnums() As MicroFour.StrataFrame.Business.BusinessLayerFieldEnumDictionary
        Get
            Return _FieldEnums
        End Get
    End Property

    ''' <summary>
    ''' Sizes per column: 4 for the Int32 key, and for the string columns values that pair with the
    ''' VarChar and Char types set in _FieldNativeDbTypes.
    ''' </summary>
    Private Shared _FieldLengths As Dictionary(Of String, Integer)
    Public Overrides ReadOnly Property FieldLengths() As System.Collections.Generic.Dictionary(Of String, Integer)
        Get
            Return _FieldLengths
        End Get
    End Property

    ''' <summary>
    ''' The values are Integer, so SqlDbType members are stored as their underlying numbers; Option
    ''' Strict allows this because an enum widens to its underlying type.
    ''' </summary>
    Private Shared _FieldNativeDbTypes As Dictionary(Of String, Integer)
    Public Overrides ReadOnly Property FieldNativeDbTypes() As System.Collections.Generic.Dictionary(Of String, Integer)
        Get
            Return _FieldNativeDbTypes
        End Get
    End Property

    ''' <summary>
    ''' The shared constructor creates this dictionary empty and no code here adds keys to it, so a
    ''' lookup by field name finds nothing.
    ''' </summary>
    Private Shared _FieldPermissionKeys As Dictionary(Of String, String)
    Public Overrides ReadOnly Property FieldPermissionKeys() As System.Collections.Generic.Dictionary(Of String, String)
        Get
            Return _FieldPermissionKeys
        End Get
    End Property
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Each typed accessor goes through CurrentRow, so the result depends on which row is current
    ''' when it is called. CType converts the stored Object to Int32, and a value that cannot
    ''' convert, such as DBNull, throws InvalidCastException.
    ''' </summary>
    <Description(""), Browsable(False), BusinessFieldDisplayInEditor(), System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cu_pk() As Int32
        Get
            Return CType(CurrentRow("cu_pk"), Int32)
        End Get
        Set(ByVal Value As Int32)
            CurrentRow("cu_pk") = Value
        End Set
    End Property

    <Description(""), Browsable(False), BusinessFieldDisplayInEditor(), System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cu_Name() As String
        Get
            Return CType(CurrentRow("cu_Name"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cu_Name") = Value
        End Set
    End Property

    <Description(""), Browsable(False), BusinessFieldDisplayInEditor(), System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cu_Address1() As String
        Get
            Return CType(CurrentRow("cu_Address1"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cu_Address1") = Value
        End Set
    End Property

    <Description(""), Browsable(False), BusinessFieldDisplayInEditor(), System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cu_Address2() As String
        Get
            Return CType(CurrentRow("cu_Address2"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cu_Address2") = Value
        End Set
    End Property

    <Description(""), Browsable(False), BusinessFieldDisplayInEditor(), System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property cu_State() As String
        Get
            Return CType(CurrentRow("cu_State"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("cu_State") = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' One member per column plus CUSTOM_FIELD. Members take the default values 0 to 5 in
    ''' declaration order, so reordering them changes the numbers stored in _FieldEnums and passed
    ''' through the enum-typed AddBrokenRule overloads.
    ''' </summary>
    Public Enum CustomerFieldNames
        cu_pk
        cu_Name
        cu_Address1
        cu_Address2
        cu_State
        CUSTOM_FIELD
    End Enum

    ''' <summary>
    ''' Tells the base class which enum lists this object's fields.
    ''' </summary>
    Public Overrides Function GetFieldEnumType() As System.Type
        Return GetType(CustomerFieldNames)
    End Function

#Region "Security"
    ''' <summary>
    ''' The base class obtains its security event args from here. Creating the generic
    ''' CheckFieldSecurityEventArgs(Of CustomerFieldNames) is what allows OnCheckFieldSecurity to
    ''' DirectCast the args back.
    ''' </summary>
    Protected Overrides Function CreateNewFieldSecurityEventArgs(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As MicroFour.StrataFrame.Security.PermissionInfo) As MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgsBase
        Return New CheckFieldSecurityEventArgs(Of CustomerFieldNames)(Field, CustomField, PermissionKey, Perm)
    End Function

    ''' <summary>
    ''' The event is typed, so handlers receive the field as a CustomerFieldNames member rather than
    ''' a plain System.Enum.
    ''' </summary>
    Public Event CheckFieldSecurity(ByVal sender As Object, ByVal e As CheckFieldSecurityEventArgs(Of CustomerFieldNames))

    ''' <summary>
    ''' DirectCast succeeds only for args of the generic type built by
    ''' CreateNewFieldSecurityEventArgs; args of any other derived type throw InvalidCastException.
    ''' </summary>
    Protected Overrides Sub OnCheckFieldSecurity(ByVal e As MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgsBase)
        RaiseEvent CheckFieldSecurity(Me, DirectCast(e, CheckFieldSecurityEventArgs(Of CustomerFieldNames)))
    End Sub
#End Region

#Region "PropertyDescriptor Interface Defined Methods"
#Region "Property Descriptors Listing"
    ''' <summary>
    ''' GetValue and SetValue go through the typed Customer property, so binding reads and writes
    ''' reach CurrentRow by the same path as code access does. One instance is registered under
    ''' "cu_pk" in the shared constructor.
    ''' </summary>
    Private Class Field_cu_pk_Descriptor
        Inherits FieldPropertyDescriptor

        Public Sub New()
            MyBase.New("cu_pk")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return DirectCast(component, Customer).cu_pk
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' CInt converts whatever binding supplies. For example, the Double 2.5 becomes 2 by
            ' banker's rounding, the String "12" becomes 12, and Nothing becomes 0.
            DirectCast(component, Customer).cu_pk = CInt(Value)
        End Sub

        Private _PropertyType As Type = GetType(Int32)
        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        ''' <summary>
        ''' Reads the outer class's shared _ComponentType, which a nested class can reach directly,
        ''' so every descriptor reports Customer.
        ''' </summary>
        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same shape as the cu_pk descriptor but String-typed.
    ''' </summary>
    Private Class Field_cu_Name_Descriptor
        Inherits FieldPropertyDescriptor

        Public Sub New()
            MyBase.New("cu_Name")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return DirectCast(component, Customer).cu_Name
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' CType(Value, String) turns the Integer 5 into "5" and passes Nothing through as
            ' Nothing.
            DirectCast(component, Customer).cu_Name = CType(Value, String)
        End Sub

        Private _PropertyType As Type = GetType(String)
        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String descriptor for cu_Address1, built in the same way as the one for cu_Name.
    ''' </summary>
    Private Class Field_cu_Address1_Descriptor
        Inherits FieldPropertyDescriptor

        Public Sub New()
            MyBase.New("cu_Address1")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return DirectCast(component, Customer).cu_Address1
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            DirectCast(component, Customer).cu_Address1 = CType(Value, String)
        End Sub

        Private _PropertyType As Type = GetType(String)
        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String descriptor for cu_Address2, built in the same way as the one for cu_Name.
    ''' </summary>
    Private Class Field_cu_Address2_Descriptor
        Inherits FieldPropertyDescriptor

        Public Sub New()
            MyBase.New("cu_Address2")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return DirectCast(component, Customer).cu_Address2
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            DirectCast(component, Customer).cu_Address2 = CType(Value, String)
        End Sub

        Private _PropertyType As Type = GetType(String)
        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String descriptor for cu_State, built in the same way as the one for cu_Name.
    ''' </summary>
    Private Class Field_cu_State_Descriptor
        Inherits FieldPropertyDescriptor

        Public Sub New()
            MyBase.New("cu_State")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return DirectCast(component, Customer).cu_State
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            DirectCast(component, Customer).cu_State = CType(Value, String)
        End Sub

        Private _PropertyType As Type = GetType(String)
        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return _ComponentType
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' This getter has a side effect. The first read in the application domain returns False and
    ''' sets the shared flag; every later read from any instance returns True. A caller that checks
    ''' it therefore sees False exactly once.
    ''' </summary>
    Private Shared _AreCustomDescriptorsEvaluated As Boolean = False
    Protected Overrides ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
        Get
            Dim RetVal As Boolean = _AreCustomDescriptorsEvaluated
            _AreCustomDescriptorsEvaluated = True
            Return RetVal
        End Get
    End Property

    ''' <summary>
    ''' Descriptor table keyed by field name. It is filled in the shared constructor and returned
    ''' through PropertyDescriptors.
    ''' </summary>
    Private Shared _PropertyDescriptors As PropertyDescriptorDictionary
    ''' <summary>
    ''' Shared field initializers run before the shared constructor body, so _ComponentType is
    ''' already set when the descriptors are created there.
    ''' </summary>
    Private Shared _ComponentType As Type = GetType(Customer)

    ''' <summary>
    ''' Runs once before Customer is first used. Each table is keyed by the same column names.
    ''' Adding a key twice throws ArgumentException here, which surfaces as
    ''' TypeInitializationException and leaves the type unusable for the rest of the application
    ''' domain.
    ''' </summary>
    Shared Sub New()
        _PropertyDescriptors = New PropertyDescriptorDictionary(10)
        _PropertyDescriptors.Add("cu_pk", New Field_cu_pk_Descriptor())
        _PropertyDescriptors.Add("cu_Name", New Field_cu_Name_Descriptor())
        _PropertyDescriptors.Add("cu_Address1", New Field_cu_Address1_Descriptor())
        _PropertyDescriptors.Add("cu_Address2", New Field_cu_Address2_Descriptor())
        _PropertyDescriptors.Add("cu_State", New Field_cu_State_Descriptor())

        _AllFieldsList = New List(Of String)(5)
        _AllFieldsList.Add("cu_pk")
        _AllFieldsList.Add("cu_Name")
        _AllFieldsList.Add("cu_Address1")
        _AllFieldsList.Add("cu_Address2")
        _AllFieldsList.Add("cu_State")

        _FieldDbTypes = New Dictionary(Of String, System.Data.DbType)(5)
        _FieldDbTypes.Add("cu_pk", DbType.Int32)
        _FieldDbTypes.Add("cu_Name", DbType.AnsiString)
        _FieldDbTypes.Add("cu_Address1", DbType.AnsiString)
        _FieldDbTypes.Add("cu_Address2", DbType.AnsiString)
        _FieldDbTypes.Add("cu_State", DbType.AnsiStringFixedLength)

        ' Includes CUSTOM_FIELD, so this table has six entries while the other tables have five.
        _FieldEnums = New BusinessLayerFieldEnumDictionary(6)
        _FieldEnums.Add("cu_pk", CustomerFieldNames.cu_pk)
        _FieldEnums.Add("cu_Name", CustomerFieldNames.cu_Name)
        _FieldEnums.Add("cu_Address1", CustomerFieldNames.cu_Address1)
        _FieldEnums.Add("cu_Address2", CustomerFieldNames.cu_Address2)
        _FieldEnums.Add("cu_State", CustomerFieldNames.cu_State)
        _FieldEnums.Add("CUSTOM_FIELD", CustomerFieldNames.CUSTOM_FIELD)

        _FieldLengths = New Dictionary(Of String, Integer)(5)
        _FieldLengths.Add("cu_pk", 4)
        _FieldLengths.Add("cu_Name", 30)
        _FieldLengths.Add("cu_Address1", 40)
        _FieldLengths.Add("cu_Address2", 40)
        _FieldLengths.Add("cu_State", 2)

        _FieldNativeDbTypes = New Dictionary(Of String, Integer)(5)
        ' Each SqlDbType member widens to its Integer value on insertion.
        _FieldNativeDbTypes.Add("cu_pk", SqlDbType.Int)
        _FieldNativeDbTypes.Add("cu_Name", SqlDbType.VarChar)
        _FieldNativeDbTypes.Add("cu_Address1", SqlDbType.VarChar)
        _FieldNativeDbTypes.Add("cu_Address2", SqlDbType.VarChar)
        _FieldNativeDbTypes.Add("cu_State", SqlDbType.Char)

        _FieldPermissionKeys = New Dictionary(Of String, String)(5)
    End Sub

    Protected Overrides ReadOnly Property PropertyDescriptors() As PropertyDescriptorDictionary
        Get
            Return _PropertyDescriptors
        End Get
    End Property
#End Region

#Region "Constructors, Singletons, and Deserializers"
    ''' <summary>
    ''' Each of the three constructors runs InitializeComponent and then AddHandlers, so every
    ''' object gets exactly one subscription per event however it is created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandlers()
    End Sub

    ''' <summary>
    ''' The object adds itself to the container before it initializes; a Nothing Container throws
    ''' NullReferenceException before anything else runs.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        Container.Add(Me)
        InitializeComponent()
        AddHandlers()
    End Sub

    ''' <summary>
    ''' Serialization constructor: the base class restores state from info, and the handlers are
    ''' then attached to the new object.
    ''' </summary>
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
        InitializeComponent()
        AddHandlers()
    End Sub
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Both handlers below are empty, so the subscription has no visible effect yet. Code placed in
    ''' them runs whenever the base class raises these events.
    ''' </summary>
    Private Sub AddHandlers()
        AddHandler CheckRulesOnCurrentRow, AddressOf Customer_CheckRulesOnCurrentRow
        AddHandler SetDefaultValues, AddressOf Customer_SetDefaultValues
    End Sub

    Private Sub Customer_CheckRulesOnCurrentRow(ByVal e As MicroFour.StrataFrame.Business.CheckRulesEventArgs)
        'This event is raised in the BusinessLayer.CheckRules() if the CurrentRow is not null/nothing.
    End Sub

    Private Sub Customer_SetDefaultValues()
        'This event is raised in BusinessLayer.SetDefaultValues()
    End Sub
#End Region

End Class
