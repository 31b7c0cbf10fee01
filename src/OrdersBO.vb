' Maps the dbo.Orders table of the StrataFrameSample database onto a business object whose typed
' properties read and write the current row. Shared tables describe the five columns by name,
' DbType, SQL Server type, length and enum value, and they must stay in step with each other, with
' CreateTableSchema and with OrdersBOFieldNames. Every constructor runs InitializeComponent, which
' links or_cust_pk to the parent customer object's cust_pk, and then AddHandlers. Nested
' descriptor classes give data binding per-field get and set access by casting the component to
' OrdersBO and calling the matching property. FillByCustomerPK loads the orders of one customer.
Option Strict On
Option Explicit On

''' <summary>
''' The protected constructor that takes SerializationInfo pairs with this attribute, redoing the
''' designer setup and handler wiring after deserialization.
''' </summary>
<Global.System.Serializable()> _
Public Class OrdersBO
    Inherits MicroFour.StrataFrame.Business.BusinessLayer

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Releases the designer container only when called through Dispose (disposing True), and in
    ''' every case still lets the base class release its own resources.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub InitializeComponent()
        ' 
        ' Parent relation to CustomersBO
        ' 
        Me.ParentRelationship = New MicroFour.StrataFrame.Business.BusinessParentRelationship With {.ForeignKeyField = New String() {"or_cust_pk"}, _
         .ParentBusinessObjectType = "BusinessObjectLibrary1.CustomersBO", .ParentPrimaryKeyField = New String() {"cust_pk"}}
    End Sub

    ''' <summary>
    ''' Passes straight through to the base value; the attributes only hide it from the property
    ''' grid and keep the designer from writing it into code.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property RequiredFields() As MicroFour.StrataFrame.Business.RequiredFieldsCollection
        Get
            Return MyBase.RequiredFields
        End Get
        Set(ByVal value As MicroFour.StrataFrame.Business.RequiredFieldsCollection)
            MyBase.RequiredFields = value
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through as RequiredFields; the value itself is assigned in InitializeComponent, so
    ''' hiding it stops the designer from emitting a second assignment.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property ParentRelationship() As MicroFour.StrataFrame.Business.IBusinessParentRelationship
        Get
            Return MyBase.ParentRelationship
        End Get
        Set(ByVal value As MicroFour.StrataFrame.Business.IBusinessParentRelationship)
            MyBase.ParentRelationship = value
        End Set
    End Property

    Protected Overrides ReadOnly Property AllFieldNames() As String
        Get
            ' Bracketed, comma-separated column list in the same order as _AllFieldsList and
            ' CreateTableSchema; a new column must be added here as well as in every shared table
            ' below.
            Return "[or_pk],[or_cust_pk],[or_ponumber],[or_Created],[or_Version]"
        End Get
    End Property

    Public Overrides ReadOnly Property Database() As String
        Get
            Return "StrataFrameSample"
        End Get
    End Property

    ''' <summary>
    ''' One array instance is shared by every OrdersBO and returned by reference from
    ''' PrimaryKeyFields, so it acts as a single key definition for the type.
    ''' </summary>
    Private Shared _PrimaryKeyFields() As String = New String() {"or_pk"}

    Public Overrides ReadOnly Property PrimaryKeyFields() As String()
        Get
            Return _PrimaryKeyFields
        End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "Orders"
        End Get
    End Property

    Public Overrides ReadOnly Property TableSchema() As String
        Get
            Return "dbo"
        End Get
    End Property

    Protected Overrides Function CreateTableSchema() As System.Data.DataColumn()
        ' VB bounds are inclusive, so columns(4) holds five slots, indexes 0 to 4, one per field.
        Dim columns(4) As System.Data.DataColumn

        ' Column types here must agree with the property types and the DbType table, or values
        ' loaded into the row will not cast back in the getters.
        columns(0) = New System.Data.DataColumn("or_pk") With {.DataType = GetType(Integer)}
        columns(1) = New System.Data.DataColumn("or_cust_pk") With {.DataType = GetType(Integer)}
        columns(2) = New System.Data.DataColumn("or_ponumber") With {.DataType = GetType(String)}
        columns(3) = New System.Data.DataColumn("or_Created") With {.DataType = GetType(Date)}
        columns(4) = New System.Data.DataColumn("or_Version") With {.DataType = GetType(Integer)}

        Return columns
    End Function

    ''' <summary>
    ''' The enum overloads let rule code name a field through OrdersBOFieldNames rather than a
    ''' string; all four overloads simply forward to the base class.
    ''' </summary>
    Protected Overloads Sub AddBrokenRule(ByVal Field As OrdersBOFieldNames, ByVal ErrorMessage As String)

        MyBase.AddBrokenRule(Field, ErrorMessage)
    End Sub

    Protected Overloads Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)

        MyBase.AddBrokenRule(FieldName, ErrorMessage)
    End Sub

    ''' <summary>
    ''' The ByKey variants pass ErrorMessageKey rather than literal message text.
    ''' </summary>
    Protected Overloads Sub AddBrokenRuleByKey(ByVal Field As OrdersBOFieldNames, ByVal ErrorMessageKey As String)

        MyBase.AddBrokenRuleByKey(Field, ErrorMessageKey)
    End Sub

    Protected Overloads Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)

        MyBase.AddBrokenRuleByKey(FieldName, ErrorMessageKey)
    End Sub

    Public Overrides ReadOnly Property AllFieldsList() As System.Collections.Generic.List(Of String)
        Get
            Return _AllFieldsList
        End Get
    End Property

    ''' <summary>
    ''' Built once per type with capacity 5, one entry per column, in the same order as
    ''' AllFieldNames.
    ''' </summary>
    Private Shared _AllFieldsList As New System.Collections.Generic.List(Of String)(5) From {"or_pk", "or_cust_pk", "or_ponumber", "or_Created", "or_Version"}

    Public Overrides ReadOnly Property FieldDbTypes() As System.Collections.Generic.Dictionary(Of String, System.Data.DbType)
        Get
            Return _FieldDbTypes
        End Get
    End Property

    ''' <summary>
    ''' Maps each column name to its DbType; or_ponumber is String and or_Created is DateTime,
    ''' matching the property types.
    ''' </summary>
    Private Shared _FieldDbTypes As New System.Collections.Generic.Dictionary(Of String, System.Data.DbType)(5) From {{"or_pk", System.Data.DbType.Int32}, {"or_cust_pk", System.Data.DbType.Int32}, {"or_ponumber", System.Data.DbType.String}, {"or_Created", System.Data.DbType.DateTime}, {"or_Version", System.Data.DbType.Int32}}

    Public Overrides ReadOnly Property FieldEnums() As MicroFour.StrataFrame.Business.BusinessLayerFieldEnumDictionary
        Get
            Return _FieldEnums
        End Get
    End Property

    ''' <summary>
    ''' Capacity 6 because, unlike the other tables, it also maps CUSTOM_FIELD, which has no column
    ''' behind it.
    ''' </summary>
    Private Shared _FieldEnums As New MicroFour.StrataFrame.Business.BusinessLayerFieldEnumDictionary(6) From {{"or_pk", OrdersBOFieldNames.or_pk}, {"or_cust_pk", OrdersBOFieldNames.or_cust_pk}, {"or_ponumber", OrdersBOFieldNames.or_ponumber}, {"or_Created", OrdersBOFieldNames.or_Created}, {"or_Version", OrdersBOFieldNames.or_Version}, {"CUSTOM_FIELD", OrdersBOFieldNames.CUSTOM_FIELD}}

    Public Overrides ReadOnly Property FieldLengths() As System.Collections.Generic.Dictionary(Of String, Integer)
        Get
            Return _FieldLengths
        End Get
    End Property

    ''' <summary>
    ''' Only or_ponumber carries a length, 25, which pairs with its NVarChar type; the other columns
    ''' use 0.
    ''' </summary>
    Private Shared _FieldLengths As New System.Collections.Generic.Dictionary(Of String, Integer)(5) From {{"or_pk", 0}, {"or_cust_pk", 0}, {"or_ponumber", 25}, {"or_Created", 0}, {"or_Version", 0}}

    Public Overrides ReadOnly Property FieldNativeDbTypes() As System.Collections.Generic.Dictionary(Of String, Integer)
        Get
            Return _FieldNativeDbTypes
        End Get
    End Property

    ''' <summary>
    ''' SqlDbType values are stored as Integer; the enum-to-Integer conversion is a widening one, so
    ''' Option Strict accepts it.
    ''' </summary>
    Private Shared _FieldNativeDbTypes As New System.Collections.Generic.Dictionary(Of String, Integer)(5) From {{"or_pk", System.Data.SqlDbType.Int}, {"or_cust_pk", System.Data.SqlDbType.Int}, {"or_ponumber", System.Data.SqlDbType.NVarChar}, {"or_Created", System.Data.SqlDbType.DateTime}, {"or_Version", System.Data.SqlDbType.Int}}

    Public Overrides ReadOnly Property FieldPermissionKeys() As System.Collections.Generic.Dictionary(Of String, String)
        Get
            Return _FieldPermissionKeys
        End Get
    End Property

    ''' <summary>
    ''' Created with capacity 5 but no entries are added here, so FieldPermissionKeys starts out
    ''' empty.
    ''' </summary>
    Private Shared _FieldPermissionKeys As New System.Collections.Generic.Dictionary(Of String, String)(5)

    <System.ComponentModel.Description("or_pk"), System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditorAttribute()> _
    Public Property or_pk() As Integer
        Get
            ' Every field property reads or writes the row the base class currently points at; a
            ' DBNull in the column makes this cast throw InvalidCastException.
            Return CType(CurrentRow("or_pk"), Integer)
        End Get
        Set(ByVal Value As Integer)
            CurrentRow("or_pk") = Value
        End Set
    End Property

    <System.ComponentModel.Description("or_cust_pk"), System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditorAttribute()> _
    Public Property or_cust_pk() As Integer
        Get
            Return CType(CurrentRow("or_cust_pk"), Integer)
        End Get
        Set(ByVal Value As Integer)
            CurrentRow("or_cust_pk") = Value
        End Set
    End Property

    <System.ComponentModel.Description("or_ponumber"), System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditorAttribute()> _
    Public Property or_ponumber() As String
        Get
            ' A DBNull in or_ponumber also fails this cast rather than returning Nothing.
            Return CType(CurrentRow("or_ponumber"), String)
        End Get
        Set(ByVal Value As String)
            CurrentRow("or_ponumber") = Value
        End Set
    End Property

    <System.ComponentModel.Description("or_Created"), System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditorAttribute()> _
    Public Property or_Created() As Date
        Get
            ' A DBNull in or_Created also fails this cast.
            Return CType(CurrentRow("or_Created"), Date)
        End Get
        Set(ByVal Value As Date)
            CurrentRow("or_Created") = Value
        End Set
    End Property

    <System.ComponentModel.Description("or_Version"), System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditorAttribute()> _
    Public Property or_Version() As Integer
        Get
            Return CType(CurrentRow("or_Version"), Integer)
        End Get
        Set(ByVal Value As Integer)
            CurrentRow("or_Version") = Value
        End Set
    End Property

    ''' <summary>
    ''' Tells the base class which enum names the fields, the same enum used by FieldEnums and the
    ''' security event args.
    ''' </summary>
    Public Overrides Function GetFieldEnumType() As System.Type
        Return GetType(OrdersBOFieldNames)
    End Function

    ''' <summary>
    ''' Builds the args generic over OrdersBOFieldNames, which is the exact type
    ''' OnCheckFieldSecurity casts to.
    ''' </summary>
    Protected Overrides Function CreateNewFieldSecurityEventArgs(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As MicroFour.StrataFrame.Security.PermissionInfo) As MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgsBase

        Return New MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgs(Of OrdersBOFieldNames)(Field, CustomField, PermissionKey, Perm)
    End Function

    Public Event CheckFieldSecurity(ByVal sender As Object, ByVal e As MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgs(Of OrdersBOFieldNames))

    Protected Overrides Sub OnCheckFieldSecurity(ByVal e As MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgsBase)
        ' The cast holds only for args built by CreateNewFieldSecurityEventArgs; args of any other
        ' type would throw InvalidCastException here.
        RaiseEvent CheckFieldSecurity(Me, CType(e, MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgs(Of OrdersBOFieldNames)))
    End Sub

    ''' <summary>
    ''' Members take the values 0 to 5 in declaration order, so the five column members come first
    ''' and CUSTOM_FIELD is 5.
    ''' </summary>
    Public Enum OrdersBOFieldNames
        or_pk
        or_cust_pk
        or_ponumber
        or_Created
        or_Version
        CUSTOM_FIELD
    End Enum

    ''' <summary>
    ''' Shared, so it tracks a single state for the whole type rather than for each instance.
    ''' </summary>
    Private Shared _AreCustomDescriptorsEvaluated As Boolean = False

    Protected Overrides ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
        Get
            ' Read-once flag: the first read in the process returns False and flips the flag, and
            ' every later read from any instance returns True.
            Dim prevValue As Boolean = _AreCustomDescriptorsEvaluated
            _AreCustomDescriptorsEvaluated = True
            Return prevValue
        End Get
    End Property

    ''' <summary>
    ''' Shared type that every nested descriptor returns as its ComponentType.
    ''' </summary>
    Private Shared _ComponentType As Type = GetType(OrdersBO)

    ''' <summary>
    ''' Holds one descriptor per column, five entries keyed by field name, with no entry for
    ''' CUSTOM_FIELD.
    ''' </summary>
    Private Shared _PropertyDescriptors As New MicroFour.StrataFrame.Business.PropertyDescriptorDictionary(10) From {{"or_pk", New Field_or_pk_Descriptor()}, {"or_cust_pk", New Field_or_cust_pk_Descriptor()}, {"or_ponumber", New Field_or_ponumber_Descriptor()}, {"or_Created", New Field_or_Created_Descriptor()}, {"or_Version", New Field_or_Version_Descriptor()}}

    Protected Overrides ReadOnly Property PropertyDescriptors() As MicroFour.StrataFrame.Business.PropertyDescriptorDictionary
        Get
            Return _PropertyDescriptors
        End Get
    End Property

    ''' <summary>
    ''' All three constructors keep the same order: the base constructor, then InitializeComponent
    ''' to set the parent link, then AddHandlers.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Component Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        AddHandlers()
    End Sub

    'This class constructor is required by the Component Designer
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyBase.New()
        ' Registering with the container means the instance is disposed along with it; a Nothing
        ' container throws here before any setup runs.
        Container.Add(Me)
        'Required for Windows.Forms Class Composition Designer support
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        AddHandlers()
    End Sub

    'This class constructor is required for serialization
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        ' The base class restores its serialized state first, and the designer setup and handlers,
        ' which are not restored, are then applied again.
        MyBase.New(info, context)
        'This call is required by the Component Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        AddHandlers()
    End Sub

    ''' <summary>
    ''' Called exactly once per constructor, so each handler is attached once; a second call would
    ''' attach both again and run them twice.
    ''' </summary>
    Private Sub AddHandlers()

        AddHandler Me.CheckRulesOnCurrentRow, AddressOf OrdersBO_CheckRulesOnCurrentRow
        AddHandler Me.SetDefaultValues, AddressOf OrdersBO_SetDefaultValues
    End Sub

    ''' <summary>
    ''' Replaces the loaded data with the rows that FillDataTable returns for this command; the
    ''' command is disposed once the fill returns.
    ''' </summary>
    Public Sub FillByCustomerPK(cust_pk As Integer)
        Using sqlQuery As New System.Data.SqlClient.SqlCommand()
            ' For cust_pk 42 the text becomes "Select * From Orders WHERE or_cust_pk=42";
            ' TableName carries no schema, so the table name is resolved under the connection's
            ' default schema.
            sqlQuery.CommandText = String.Format("Select * From {0} WHERE or_cust_pk={1}", TableName, cust_pk)
            FillDataTable(sqlQuery)
        End Using
    End Sub

    ''' <summary>
    ''' Runs when the base class raises CheckRulesOnCurrentRow; as written it adds no broken rules.
    ''' </summary>
    Private Sub OrdersBO_CheckRulesOnCurrentRow(ByVal e As MicroFour.StrataFrame.Business.CheckRulesEventArgs)
    End Sub

    ''' <summary>
    ''' Runs when the base class raises SetDefaultValues; as written it assigns no defaults.
    ''' </summary>
    Private Sub OrdersBO_SetDefaultValues()
    End Sub

    ''' <summary>
    ''' Every descriptor passes its column name to the base and casts the component to OrdersBO, so
    ''' a component of any other type throws InvalidCastException.
    ''' </summary>
    Private Class Field_or_pk_Descriptor
        Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

        Public Sub New()
            MyBase.New("or_pk")

        End Sub

        Private _PropertyType As Type = GetType(Integer)

        Public Overrides Function GetValue(ByVal component As Object) As Object

            Return CType(component, OrdersBO).or_pk
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)

            ' Under VB rules CType(Nothing, Integer) yields 0, so a Nothing value stores 0 rather
            ' than clearing the column.
            CType(component, OrdersBO).or_pk = CType(Value, Integer)
        End Sub

        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return OrdersBO._ComponentType
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as the or_pk descriptor, bound to the foreign key that points at the parent
    ''' customer.
    ''' </summary>
    Private Class Field_or_cust_pk_Descriptor
        Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

        Public Sub New()
            MyBase.New("or_cust_pk")

        End Sub

        Private _PropertyType As Type = GetType(Integer)

        Public Overrides Function GetValue(ByVal component As Object) As Object

            Return CType(component, OrdersBO).or_cust_pk
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)

            ' A Nothing value stores 0, which links the order to a customer key of 0.
            CType(component, OrdersBO).or_cust_pk = CType(Value, Integer)
        End Sub

        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return OrdersBO._ComponentType
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as the other descriptors, but typed String.
    ''' </summary>
    Private Class Field_or_ponumber_Descriptor
        Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

        Public Sub New()
            MyBase.New("or_ponumber")

        End Sub

        Private _PropertyType As Type = GetType(String)

        Public Overrides Function GetValue(ByVal component As Object) As Object

            Return CType(component, OrdersBO).or_ponumber
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)

            ' A Nothing value stays Nothing and is written to the row unchanged.
            CType(component, OrdersBO).or_ponumber = CType(Value, String)
        End Sub

        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return OrdersBO._ComponentType
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as the other descriptors, but typed Date.
    ''' </summary>
    Private Class Field_or_Created_Descriptor
        Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

        Public Sub New()
            MyBase.New("or_Created")

        End Sub

        Private _PropertyType As Type = GetType(Date)

        Public Overrides Function GetValue(ByVal component As Object) As Object

            Return CType(component, OrdersBO).or_Created
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)

            ' A Nothing value converts to DateTime.MinValue rather than to DBNull.
            CType(component, OrdersBO).or_Created = CType(Value, Date)
        End Sub

        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return OrdersBO._ComponentType
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as the or_pk descriptor, bound to or_Version.
    ''' </summary>
    Private Class Field_or_Version_Descriptor
        Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

        Public Sub New()
            MyBase.New("or_Version")

        End Sub

        Private _PropertyType As Type = GetType(Integer)

        Public Overrides Function GetValue(ByVal component As Object) As Object

            Return CType(component, OrdersBO).or_Version
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)

            ' As with the other Integer fields, a Nothing value stores 0.
            CType(component, OrdersBO).or_Version = CType(Value, Integer)
        End Sub

        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return OrdersBO._ComponentType
            End Get
        End Property
    End Class
End Class
