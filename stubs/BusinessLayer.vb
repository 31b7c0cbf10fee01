' Stand-in for the business-layer framework's base class, which can't be had here. It holds only
' what the business objects, the example and the tests use: the object's rows in a DataTable built
' from CreateTableSchema, filled by running a command on SQLite in place of SQL Server; broken
' rules; field security; binding through the objects' own property descriptors; serialization.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Runtime.Serialization
Imports Mono.Data.Sqlite
Imports MicroFour.StrataFrame.DataAccess
Imports MicroFour.StrataFrame.Security

Namespace MicroFour.StrataFrame.Business

    Public MustInherit Class BusinessLayer
        Inherits Component
        Implements ISerializable, ICustomTypeDescriptor

        ''' <summary>
        ''' Nothing in this stub raises these two events, and a Visual Basic event can be raised
        ''' only by the class that declares it, so their handlers never run here. StrataFrame's base
        ''' class raises CheckRulesOnCurrentRow when rules are checked and SetDefaultValues when a
        ''' new row is added.
        ''' </summary>
        Public Event CheckRulesOnCurrentRow(ByVal e As CheckRulesEventArgs)
        Public Event SetDefaultValues()

        Public Sub New()
            CurrentDataTable = New DataTable(TableName)
            CurrentDataTable.Columns.AddRange(CreateTableSchema())
        End Sub

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            CurrentDataTable = CType(info.GetValue("CurrentDataTable", GetType(DataTable)), DataTable)
            CurrentRowIndex = info.GetInt32("CurrentRowIndex")
        End Sub

        Public Overridable Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
            info.AddValue("CurrentDataTable", CurrentDataTable)
            info.AddValue("CurrentRowIndex", CurrentRowIndex)
        End Sub

#Region " Table description "

        Public Overridable Property RequiredFields() As RequiredFieldsCollection = New RequiredFieldsCollection()
        Public Overridable Property ParentRelationship() As IBusinessParentRelationship
        Protected MustOverride ReadOnly Property AllFieldNames() As String
        Public MustOverride ReadOnly Property Database() As String
        Public MustOverride ReadOnly Property PrimaryKeyFields() As String()
        Public MustOverride ReadOnly Property TableName() As String
        Public MustOverride ReadOnly Property TableSchema() As String
        Protected MustOverride Function CreateTableSchema() As DataColumn()
        Public MustOverride ReadOnly Property AllFieldsList() As List(Of String)
        Public MustOverride ReadOnly Property FieldDbTypes() As Dictionary(Of String, DbType)
        Public MustOverride ReadOnly Property FieldEnums() As BusinessLayerFieldEnumDictionary
        Public MustOverride ReadOnly Property FieldLengths() As Dictionary(Of String, Integer)
        Public MustOverride ReadOnly Property FieldNativeDbTypes() As Dictionary(Of String, Integer)
        Public MustOverride ReadOnly Property FieldPermissionKeys() As Dictionary(Of String, String)
        Public MustOverride Function GetFieldEnumType() As Type

#End Region

#Region " Data "

        Public ReadOnly Property CurrentDataTable() As DataTable
        Public Property CurrentRowIndex() As Integer

        Public ReadOnly Property CurrentRow() As DataRow
            Get
                Return CurrentDataTable.Rows(CurrentRowIndex)
            End Get
        End Property

        ''' <summary>
        ''' Replaces the rows with those that the command selects, its text and parameters as they
        ''' are, from the SQLite file that DatabaseSettings names, and moves to the first row.
        ''' </summary>
        Protected Sub FillDataTable(ByVal cmd As DbCommand)
            Using conn As New SqliteConnection("Data Source=" & DatabaseSettings.DatabaseFile), adapter As New SqliteDataAdapter(cmd.CommandText, conn)
                For Each param As DbParameter In cmd.Parameters
                    adapter.SelectCommand.Parameters.AddWithValue(param.ParameterName, param.Value)
                Next
                CurrentDataTable.Clear()
                adapter.Fill(CurrentDataTable)
            End Using
            CurrentRowIndex = 0
        End Sub

#End Region

#Region " Broken rules "

        Public ReadOnly Property BrokenRules() As New List(Of BrokenRule)

        Protected Sub AddBrokenRule(ByVal Field As System.Enum, ByVal ErrorMessage As String)
            AddBrokenRule(Field.ToString(), ErrorMessage)
        End Sub

        Protected Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
            BrokenRules.Add(New BrokenRule(FieldName, ErrorMessage, Nothing))
        End Sub

        Protected Sub AddBrokenRuleByKey(ByVal Field As System.Enum, ByVal ErrorMessageKey As String)
            AddBrokenRuleByKey(Field.ToString(), ErrorMessageKey)
        End Sub

        Protected Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
            BrokenRules.Add(New BrokenRule(FieldName, Nothing, ErrorMessageKey))
        End Sub

#End Region

#Region " Field security "

        Protected MustOverride Function CreateNewFieldSecurityEventArgs(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As PermissionInfo) As CheckFieldSecurityEventArgsBase
        Protected MustOverride Sub OnCheckFieldSecurity(ByVal e As CheckFieldSecurityEventArgsBase)

        ''' <summary>
        ''' Asks the object's field-security handlers about a field; a name that is no column goes
        ''' to them as CUSTOM_FIELD with the name as the custom field.
        ''' </summary>
        Public Function GetFieldPermission(ByVal FieldName As String) As PermissionInfo
            Dim customField As String = Nothing
            If Not AllFieldsList.Contains(FieldName) Then customField = FieldName
            Dim permissionKey As String = Nothing
            FieldPermissionKeys.TryGetValue(FieldName, permissionKey)
            Dim e As CheckFieldSecurityEventArgsBase = CreateNewFieldSecurityEventArgs(FieldEnums(If(customField Is Nothing, FieldName, "CUSTOM_FIELD")), customField, permissionKey, New PermissionInfo())
            OnCheckFieldSecurity(e)
            Return e.Permission
        End Function

#End Region

#Region " Property descriptors "

        Protected MustOverride ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
        Protected MustOverride ReadOnly Property PropertyDescriptors() As PropertyDescriptorDictionary

        ' Binding asks TypeDescriptor for the properties; it gets the object's own field
        ' descriptors, and the rest of the description as the type gives it.
        Private Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return New PropertyDescriptorCollection(PropertyDescriptors.Values.ToArray())
        End Function

        Private Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return GetProperties()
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
            Return Nothing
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

End Namespace
