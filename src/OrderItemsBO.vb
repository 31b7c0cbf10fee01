' Maps the dbo.OrderItems table to a business object whose typed properties read and write columns
' of the current data row by column name. A shared constructor builds the per-type lookup tables
' once: the field list, the DbType and native SQL type maps, the enum map and one property
' descriptor per column. Every instance returns those same shared objects from its overrides. Each
' constructor sets a parent relationship from orit_or_pk to or_pk on an orders business object,
' then attaches the rule-check and default-value handlers. FillByOrderPK loads the item rows of a
' single order.
Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.DataAccess

''' <summary>
''' Serializable so the object can round-trip through the protected SerializationInfo constructor
''' further down.
''' </summary>
<Serializable()> _
Public Class OrderItemsBO
    Inherits BusinessLayer

#Region " Primary Key "

    ''' <summary>
    ''' Shared across all instances and returned by reference from PrimaryKeyFields, so writing into
    ''' this array would change the key for every OrderItemsBO at once.
    ''' </summary>
    Private Shared _PrimaryKeyFields() As String = {"orit_pk"}

#Region " Designer Generated Code "
#Region " IDisposable Implementation "

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, so the owned components are released
        ' then and not during finalization.
        If disposing Then
            ' components is assigned nowhere in this class, so this check keeps Dispose from
            ' throwing when it stayed Nothing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Always forwards to the base class, whatever disposing is, so the base can release its
        ' own resources.
        MyBase.Dispose(disposing)
    End Sub

#End Region

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    '  It can be modified using the Component Designer
    '  Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim relationship As New MicroFour.StrataFrame.Business.BusinessParentRelationship
        With relationship
            .ForeignKeyField = New String() {"orit_or_pk"}
            .ParentBusinessObjectType = "BusinessObjectLibrary1.OrdersBO"
            .ParentPrimaryKeyField = New String() {"or_pk"}
        End With
        Me.ParentRelationship = relationship
    End Sub
#End Region

    ''' <summary>
    ''' Passes straight through to the base collection. The Hidden and Browsable(False) attributes
    ''' keep it out of designer-generated code and the property grid.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Overrides Property RequiredFields() As RequiredFieldsCollection
        Get
            Return MyBase.RequiredFields
        End Get
        Set(ByVal Value As RequiredFieldsCollection)
            MyBase.RequiredFields = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through pattern as RequiredFields; InitializeComponent writes the orders
    ''' relationship through this setter on every construction.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Overrides Property ParentRelationship() As MicroFour.StrataFrame.Business.IBusinessParentRelationship
        Get
            Return MyBase.ParentRelationship
        End Get
        Set(ByVal Value As MicroFour.StrataFrame.Business.IBusinessParentRelationship)
            MyBase.ParentRelationship = Value
        End Set
    End Property

#End Region

#Region " TableAdapter Settings "

    ''' <summary>
    ''' Bracketed column list used when the base layer builds SQL; its six names and their order
    ''' match CreateTableSchema and _AllFieldsList.
    ''' </summary>
    Protected Overrides ReadOnly Property AllFieldNames() As String
        Get
            Return "[orit_pk],[orit_or_pk],[orit_prod_pk],[orit_Quantity],[orit_Created],[orit_Version]"
        End Get
    End Property

    ''' <summary>
    ''' Name of the database connection key this object's data access is tied to.
    ''' </summary>
    Public Overrides ReadOnly Property Database() As String
        Get
            Return "StrataFrameSample"
        End Get
    End Property

    ''' <summary>
    ''' Returns the shared array itself, not a copy.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryKeyFields() As String()
        Get
            Return _PrimaryKeyFields
        End Get
    End Property

    ''' <summary>
    ''' Used in FillByOrderPK's query text, so renaming the table here also changes that query.
    ''' </summary>
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "OrderItems"
        End Get
    End Property

    Public Overrides ReadOnly Property TableSchema() As String
        Get
            Return "dbo"
        End Get
    End Property

    'this procedure is an override of base class
    Protected Overrides Function CreateTableSchema() As System.Data.DataColumn()
        ' VB arrays are declared by upper bound, so columns(5) has six slots, 0 through 5, one per
        ' field.
        Dim columns(5) As System.Data.DataColumn
        columns(0) = New DataColumn("orit_pk", GetType(System.Int32))
        columns(1) = New DataColumn("orit_or_pk", GetType(System.Int32))
        columns(2) = New DataColumn("orit_prod_pk", GetType(System.Int32))
        ' Quantity is a Double here, matching DbType.Double and SqlDbType.Float in the shared
        ' maps, so fractional quantities such as 1.5 are kept.
        columns(3) = New DataColumn("orit_Quantity", GetType(System.Double))
        columns(4) = New DataColumn("orit_Created", GetType(System.DateTime))
        columns(5) = New DataColumn("orit_Version", GetType(System.Int32))
        ' The column types must agree with the CType casts in the field properties, or reading a
        ' row would fail with an invalid cast.
        Return columns
    End Function

    ''' <summary>
    ''' Typed overload so rule code can pass an OrderItemsBOFieldNames member instead of a literal
    ''' string; it forwards unchanged to the base.
    ''' </summary>
    Protected Overloads Sub AddBrokenRule(ByVal Field As OrderItemsBOFieldNames, ByVal ErrorMessage As String)
        MyBase.AddBrokenRule(Field, ErrorMessage)
    End Sub
    ''' <summary>
    ''' String overload for fields that have no enum member.
    ''' </summary>
    Protected Overloads Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
        MyBase.AddBrokenRule(FieldName, ErrorMessage)
    End Sub
    ''' <summary>
    ''' Like AddBrokenRule, but passes a message key that the base resolves rather than literal
    ''' message text.
    ''' </summary>
    Protected Overloads Sub AddBrokenRuleByKey(ByVal Field As OrderItemsBOFieldNames, ByVal ErrorMessageKey As String)
        MyBase.AddBrokenRuleByKey(Field, ErrorMessageKey)
    End Sub
    Protected Overloads Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
        MyBase.AddBrokenRuleByKey(FieldName, ErrorMessageKey)
    End Sub

#End Region

#Region " Field Names "

    ''' <summary>
    ''' The six shared fields below are filled once in Shared Sub New and only read after that
    ''' through the overriding properties.
    ''' </summary>
    Private Shared _AllFieldsList As List(Of String)
    Private Shared _FieldDbTypes As Dictionary(Of String, DbType)
    Private Shared _FieldEnums As BusinessLayerFieldEnumDictionary
    Private Shared _FieldLengths As Dictionary(Of String, Integer)
    Private Shared _FieldNativeDbTypes As Dictionary(Of String, Integer)
    ''' <summary>
    ''' Built with capacity 6 but never given entries, so every lookup through FieldPermissionKeys
    ''' finds no key for any field.
    ''' </summary>
    Private Shared _FieldPermissionKeys As Dictionary(Of String, String)

    ''' <summary>
    ''' Each of these overrides hands the base layer the shared instance, so all OrderItemsBO
    ''' objects see the same list and dictionaries.
    ''' </summary>
    Public Overrides ReadOnly Property AllFieldsList() As List(Of String)
        Get
            Return _AllFieldsList
        End Get
    End Property
    Public Overrides ReadOnly Property FieldDbTypes() As Dictionary(Of String, DbType)
        Get
            Return _FieldDbTypes
        End Get
    End Property
    Public Overrides ReadOnly Property FieldEnums() As BusinessLayerFieldEnumDictionary
        Get
            Return _FieldEnums
        End Get
    End Property
    Public Overrides ReadOnly Property FieldLengths() As Dictionary(Of String, Integer)
        Get
            Return _FieldLengths
        End Get
    End Property
    Public Overrides ReadOnly Property FieldNativeDbTypes() As Dictionary(Of String, Integer)
        Get
            Return _FieldNativeDbTypes
        End Get
    End Property
    Public Overrides ReadOnly Property FieldPermissionKeys() As Dictionary(Of String, String)
        Get
            Return _FieldPermissionKeys
        End Get
    End Property

#End Region

#Region " Fields "

    ''' <summary>
    ''' reference number
    ''' </summary>
    <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Hidden), ComponentModel.Browsable(False)> _
    <ComponentModel.Description("orit_pk")> _
    <MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditorAttribute()> _
    Public Overloads Property orit_pk() As System.Int32
        Get
            ' Reads through CurrentRow, so the value depends on which row the base layer has
            ' positioned on; a DBNull in the column makes the Int32 conversion throw.
            Return CType(Me.CurrentRow.Item("orit_pk"), System.Int32)
        End Get
        Set(ByVal Value As System.Int32)
            ' Writes into the current row only; nothing reaches the database until the base layer
            ' saves.
            Me.CurrentRow.Item("orit_pk") = Value
        End Set
    End Property

    ''' <summary>
    ''' order reference
    ''' </summary>
    <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Hidden), ComponentModel.Browsable(False)> _
   <ComponentModel.Description("orit_or_pk")> _
   <MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditorAttribute()> _
    Public Overloads Property orit_or_pk() As System.Int32
        Get
            ' Foreign key to the parent order; it is the column the parent relationship and
            ' FillByOrderPK both match on.
            Return CType(Me.CurrentRow.Item("orit_or_pk"), System.Int32)
        End Get
        Set(ByVal Value As System.Int32)
            ' Setting this moves the item to another order in memory, under the same current-row
            ' rules as orit_pk.
            Me.CurrentRow.Item("orit_or_pk") = Value
        End Set
    End Property

    ''' <summary>
    ''' product
    ''' </summary>
    <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Hidden), ComponentModel.Browsable(False)> _
    <ComponentModel.Description("orit_prod_pk")> _
    <MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditorAttribute()> _
    Public Overloads Property orit_prod_pk() As System.Int32
        Get
            ' Same read pattern as the other Int32 fields; a null product key throws on
            ' conversion.
            Return CType(Me.CurrentRow.Item("orit_prod_pk"), System.Int32)
        End Get
        Set(ByVal Value As System.Int32)
            Me.CurrentRow.Item("orit_prod_pk") = Value
        End Set
    End Property

    ''' <summary>
    ''' quantity
    ''' </summary>
    <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Hidden), ComponentModel.Browsable(False)> _
    <ComponentModel.Description("orit_Quantity")> _
    <MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditorAttribute()> _
    Public Overloads Property orit_Quantity() As System.Double
        Get
            ' Converted to Double, matching the Double column that CreateTableSchema declares.
            Return CType(Me.CurrentRow.Item("orit_Quantity"), System.Double)
        End Get
        Set(ByVal Value As System.Double)
            Me.CurrentRow.Item("orit_Quantity") = Value
        End Set
    End Property

    ''' <summary>
    ''' created date
    ''' </summary>
    <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Hidden), ComponentModel.Browsable(False)> _
    <ComponentModel.Description("orit_Created")> _
    <MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditorAttribute()> _
    Public Overloads Property orit_Created() As System.DateTime
        Get
            ' A null date in the row throws here, because DateTime is a value type and cannot hold
            ' DBNull.
            Return CType(Me.CurrentRow.Item("orit_Created"), System.DateTime)
        End Get
        Set(ByVal Value As System.DateTime)
            Me.CurrentRow.Item("orit_Created") = Value
        End Set
    End Property

    ''' <summary>
    ''' record version
    ''' </summary>
    <ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Hidden), ComponentModel.Browsable(False)> _
    <ComponentModel.Description("orit_Version")> _
    <MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditorAttribute()> _
    Public Overloads Property orit_Version() As System.Int32
        Get
            ' Read and written like any other Int32 column; this class does no version comparison
            ' itself.
            Return CType(Me.CurrentRow.Item("orit_Version"), System.Int32)
        End Get
        Set(ByVal Value As System.Int32)
            Me.CurrentRow.Item("orit_Version") = Value
        End Set
    End Property

    ''' <summary>
    ''' Members follow the column order; CUSTOM_FIELD is the only member with no column, property or
    ''' descriptor, and appears only in _FieldEnums.
    ''' </summary>
    Public Enum OrderItemsBOFieldNames
        ''' <summary>
        ''' reference number
        ''' </summary>
        orit_pk
        ''' <summary>
        ''' order reference
        ''' </summary>
        orit_or_pk
        ''' <summary>
        ''' product
        ''' </summary>
        orit_prod_pk
        ''' <summary>
        ''' quantity
        ''' </summary>
        orit_Quantity
        ''' <summary>
        ''' created date
        ''' </summary>
        orit_Created
        ''' <summary>
        ''' record version
        ''' </summary>
        orit_Version
        ''' <summary>
        ''' Custom Field
        ''' </summary>
        CUSTOM_FIELD
    End Enum

    ''' <summary>
    ''' Lets the base layer resolve field names to this enum type by reflection.
    ''' </summary>
    Public Overrides Function GetFieldEnumType() As Type
        Return GetType(OrderItemsBOFieldNames)
    End Function

    ''' <summary>
    ''' Wraps the base security arguments in the generic type tied to this class's enum, so
    ''' CheckFieldSecurity handlers receive typed fields.
    ''' </summary>
    Protected Overrides Function CreateNewFieldSecurityEventArgs(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As MicroFour.StrataFrame.Security.PermissionInfo) As CheckFieldSecurityEventArgsBase
        Return New CheckFieldSecurityEventArgs(Of OrderItemsBOFieldNames)(Field, CustomField, PermissionKey, Perm)
    End Function

    ''' <summary>
    ''' Raised from OnCheckFieldSecurity with the typed arguments.
    ''' </summary>
    Public Event CheckFieldSecurity(ByVal sender As Object, ByVal e As CheckFieldSecurityEventArgs(Of OrderItemsBOFieldNames))

    Protected Overrides Sub OnCheckFieldSecurity(ByVal e As CheckFieldSecurityEventArgsBase)
        ' The cast succeeds when e came from CreateNewFieldSecurityEventArgs; any other
        ' CheckFieldSecurityEventArgsBase subtype would raise InvalidCastException here.
        RaiseEvent CheckFieldSecurity(Me, CType(e, CheckFieldSecurityEventArgs(Of OrderItemsBOFieldNames)))
    End Sub

#End Region

#Region "Property Descriptors"

    ''' <summary>
    ''' Read-and-set flag shared by all instances; see AreCustomDescriptorsEvaluated.
    ''' </summary>
    Private Shared _AreCustomDescriptorsEvaluated As Boolean = False
    ''' <summary>
    ''' Returned by every nested descriptor's ComponentType, so binding code treats each descriptor
    ''' as belonging to OrderItemsBO.
    ''' </summary>
    Private Shared _ComponentType As Type = GetType(OrderItemsBO)
    Private Shared _PropertyDescriptors As PropertyDescriptorDictionary

    ''' <summary>
    ''' Gives data binding direct typed access to orit_pk without reflection; the five descriptor
    ''' classes after it follow this same pattern, each for its own column.
    ''' </summary>
    Private Class Field_orit_pk_Descriptor
        Inherits FieldPropertyDescriptor

        Private _PropertyType As Type = GetType(Int32)

        Public Sub New()
            MyBase.New("orit_pk")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            ' DirectCast throws InvalidCastException if component is not an OrderItemsBO, and the
            ' value then comes from the current row like the property does.
            Return DirectCast(component, OrderItemsBO).orit_pk
        End Function
        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' CInt rounds to the nearest even integer on ties, so a bound value of 2.5 is stored
            ' as 2 and 3.5 as 4; text that does not parse throws.
            DirectCast(component, OrderItemsBO).orit_pk = CInt(Value)
        End Sub
        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property
        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return OrderItemsBO._ComponentType
            End Get
        End Property
    End Class

    Private Class Field_orit_or_pk_Descriptor
        Inherits FieldPropertyDescriptor

        Private _PropertyType As Type = GetType(Int32)

        Public Sub New()
            MyBase.New("orit_or_pk")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            ' Same DirectCast rule as the orit_pk descriptor.
            Return DirectCast(component, OrderItemsBO).orit_or_pk
        End Function
        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' CInt rounding applies to the foreign key value as well.
            DirectCast(component, OrderItemsBO).orit_or_pk = CInt(Value)
        End Sub
        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property
        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return OrderItemsBO._ComponentType
            End Get
        End Property
    End Class

    Private Class Field_orit_prod_pk_Descriptor
        Inherits FieldPropertyDescriptor

        Private _PropertyType As Type = GetType(Int32)

        Public Sub New()
            MyBase.New("orit_prod_pk")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return DirectCast(component, OrderItemsBO).orit_prod_pk
        End Function
        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' A value that CInt cannot convert, such as non-numeric text, throws before the row is
            ' touched.
            DirectCast(component, OrderItemsBO).orit_prod_pk = CInt(Value)
        End Sub
        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property
        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return OrderItemsBO._ComponentType
            End Get
        End Property
    End Class

    Private Class Field_orit_Quantity_Descriptor
        Inherits FieldPropertyDescriptor

        Private _PropertyType As Type = GetType(Double)

        Public Sub New()
            MyBase.New("orit_Quantity")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return DirectCast(component, OrderItemsBO).orit_Quantity
        End Function
        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' CDbl keeps fractions, so 2.5 stays 2.5, unlike the Int32 fields.
            DirectCast(component, OrderItemsBO).orit_Quantity = CDbl(Value)
        End Sub
        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property
        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return OrderItemsBO._ComponentType
            End Get
        End Property
    End Class

    Private Class Field_orit_Created_Descriptor
        Inherits FieldPropertyDescriptor

        ''' <summary>
        ''' Date is the VB alias of System.DateTime, so this matches the column type.
        ''' </summary>
        Private _PropertyType As Type = GetType(Date)

        Public Sub New()
            MyBase.New("orit_Created")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return DirectCast(component, OrderItemsBO).orit_Created
        End Function
        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' CDate parses strings using the current culture, so the same text can give different
            ' dates on machines with different settings.
            DirectCast(component, OrderItemsBO).orit_Created = CDate(Value)
        End Sub
        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property
        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return OrderItemsBO._ComponentType
            End Get
        End Property
    End Class

    Private Class Field_orit_Version_Descriptor
        Inherits FieldPropertyDescriptor

        Private _PropertyType As Type = GetType(Int32)

        Public Sub New()
            MyBase.New("orit_Version")
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return DirectCast(component, OrderItemsBO).orit_Version
        End Function
        Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
            ' Version is converted with CInt like the key fields.
            DirectCast(component, OrderItemsBO).orit_Version = CInt(Value)
        End Sub
        Public Overrides ReadOnly Property PropertyType() As System.Type
            Get
                Return _PropertyType
            End Get
        End Property
        Public Overrides ReadOnly Property ComponentType() As System.Type
            Get
                Return OrderItemsBO._ComponentType
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Runs once, before the first use of OrderItemsBO, so every lookup table exists before any
    ''' instance or override can read it.
    ''' </summary>
    Shared Sub New()
        ' One descriptor per mapped column; CUSTOM_FIELD gets none.
        _PropertyDescriptors = New PropertyDescriptorDictionary(11)
        _PropertyDescriptors.Add("orit_pk", New Field_orit_pk_Descriptor)
        _PropertyDescriptors.Add("orit_or_pk", New Field_orit_or_pk_Descriptor)
        _PropertyDescriptors.Add("orit_prod_pk", New Field_orit_prod_pk_Descriptor)
        _PropertyDescriptors.Add("orit_Quantity", New Field_orit_Quantity_Descriptor)
        _PropertyDescriptors.Add("orit_Created", New Field_orit_Created_Descriptor)
        _PropertyDescriptors.Add("orit_Version", New Field_orit_Version_Descriptor)
        ' Six entries in column order, matching AllFieldNames.
        _AllFieldsList = New List(Of String)(6)
        _AllFieldsList.Add("orit_pk")
        _AllFieldsList.Add("orit_or_pk")
        _AllFieldsList.Add("orit_prod_pk")
        _AllFieldsList.Add("orit_Quantity")
        _AllFieldsList.Add("orit_Created")
        _AllFieldsList.Add("orit_Version")
        ' The logical type of each column, kept consistent with CreateTableSchema.
        _FieldDbTypes = New Dictionary(Of String, DbType)(6)
        _FieldDbTypes.Add("orit_pk", DbType.Int32)
        _FieldDbTypes.Add("orit_or_pk", DbType.Int32)
        _FieldDbTypes.Add("orit_prod_pk", DbType.Int32)
        _FieldDbTypes.Add("orit_Quantity", DbType.Double)
        _FieldDbTypes.Add("orit_Created", DbType.DateTime)
        _FieldDbTypes.Add("orit_Version", DbType.Int32)
        ' Seven entries, one per enum member, because it also maps the CUSTOM_FIELD name.
        _FieldEnums = New BusinessLayerFieldEnumDictionary(7)
        _FieldEnums.Add("orit_pk", OrderItemsBOFieldNames.orit_pk)
        _FieldEnums.Add("orit_or_pk", OrderItemsBOFieldNames.orit_or_pk)
        _FieldEnums.Add("orit_prod_pk", OrderItemsBOFieldNames.orit_prod_pk)
        _FieldEnums.Add("orit_Quantity", OrderItemsBOFieldNames.orit_Quantity)
        _FieldEnums.Add("orit_Created", OrderItemsBOFieldNames.orit_Created)
        _FieldEnums.Add("orit_Version", OrderItemsBOFieldNames.orit_Version)
        _FieldEnums.Add("CUSTOM_FIELD", OrderItemsBOFieldNames.CUSTOM_FIELD)
        ' Every field gets a length entry; none of these columns is a text column.
        _FieldLengths = New Dictionary(Of String, Integer)(6)
        _FieldLengths.Add("orit_pk", 0)
        _FieldLengths.Add("orit_or_pk", 0)
        _FieldLengths.Add("orit_prod_pk", 0)
        _FieldLengths.Add("orit_Quantity", 0)
        _FieldLengths.Add("orit_Created", 0)
        _FieldLengths.Add("orit_Version", 0)
        _FieldNativeDbTypes = New Dictionary(Of String, Integer)(6)
        ' The SqlDbType values are stored as Integer by widening the enum, since the dictionary
        ' holds Integer values.
        _FieldNativeDbTypes.Add("orit_pk", SqlDbType.Int)
        _FieldNativeDbTypes.Add("orit_or_pk", SqlDbType.Int)
        _FieldNativeDbTypes.Add("orit_prod_pk", SqlDbType.Int)
        _FieldNativeDbTypes.Add("orit_Quantity", SqlDbType.Float)
        _FieldNativeDbTypes.Add("orit_Created", SqlDbType.DateTime)
        _FieldNativeDbTypes.Add("orit_Version", SqlDbType.Int)
        ' Left empty.
        _FieldPermissionKeys = New Dictionary(Of String, String)(6)
    End Sub

    ''' <summary>
    ''' Side-effecting getter: it returns the previous value and then sets the flag. The first read
    ''' anywhere in the process returns False; every later read, from any instance, returns True.
    ''' </summary>
    Protected Overrides ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
        Get
            Dim Result As Boolean = _AreCustomDescriptorsEvaluated
            _AreCustomDescriptorsEvaluated = True
            Return Result
        End Get
    End Property
    Protected Overrides ReadOnly Property PropertyDescriptors() As PropertyDescriptorDictionary
        Get
            ' Shared dictionary built in Shared Sub New; all instances return this same object.
            Return _PropertyDescriptors
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' All three constructors run InitializeComponent before AddHandlers, so the parent
    ''' relationship is in place before any rule or default handler can fire.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()

        AddHandlers()
    End Sub

    ''' <summary>
    ''' Container.Add runs before initialization; a Nothing container throws NullReferenceException
    ''' before the object is set up.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
        InitializeComponent()

        AddHandlers()
    End Sub

    ''' <summary>
    ''' Used when deserializing. The base restores its state from info, and then the relationship
    ''' and handlers are set up again, because this constructor runs instead of the public ones.
    ''' </summary>
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
        InitializeComponent()

        AddHandlers()
    End Sub

    ''' <summary>
    ''' Attaches instance handlers to base events; each constructor calls this once, so each event
    ''' has one handler per object.
    ''' </summary>
    Private Sub AddHandlers()
        AddHandler Me.CheckRulesOnCurrentRow, AddressOf Me.OrderItemsBO_CheckRulesOnCurrentRow
        AddHandler Me.SetDefaultValues, AddressOf Me.OrderItemsBO_SetDefaultValues
    End Sub

    Public Sub FillByOrderPK(ByVal or_pk As Integer)
        ' Using disposes the command after FillDataTable returns, including when it throws.
        Using cmd As New System.Data.SqlClient.SqlCommand
            cmd.CommandText = String.Format("Select * From {0} WHERE orit_or_pk=@or_pk", TableName)
            cmd.Parameters.AddWithValue("@or_pk", or_pk)
            ' FillDataTable is the base method that runs the command and loads the result into
            ' this object's table.
            FillDataTable(cmd)
        End Using
    End Sub

#Region " Business Rule Event Handlers "

    ''' <summary>
    ''' Called through CheckRulesOnCurrentRow; it adds no broken rules of its own.
    ''' </summary>
    Private Sub OrderItemsBO_CheckRulesOnCurrentRow(ByVal e As CheckRulesEventArgs)
    End Sub

#End Region

    ''' <summary>
    ''' Called through SetDefaultValues; it assigns no field defaults of its own.
    ''' </summary>
    Private Sub OrderItemsBO_SetDefaultValues()
    End Sub

#End Region

End Class
