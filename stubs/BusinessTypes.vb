' Stand-in for the business-layer framework's smaller types, which can't be had here: only the
' members that the business objects, the example and the tests use.
Imports System.ComponentModel
Imports MicroFour.StrataFrame.Security

Namespace MicroFour.StrataFrame.Business

    Public Interface IBusinessParentRelationship
        Property ParentBusinessObjectType() As String
    End Interface

    Public Class BusinessParentRelationship
        Implements IBusinessParentRelationship

        Public Property ForeignKeyField() As String()
        Public Property ParentBusinessObjectType() As String Implements IBusinessParentRelationship.ParentBusinessObjectType
        Public Property ParentPrimaryKeyField() As String()
    End Class

    Public Class RequiredFieldsCollection
        Inherits System.Collections.ObjectModel.Collection(Of String)
    End Class

    Public Class BusinessLayerFieldEnumDictionary
        Inherits Dictionary(Of String, System.Enum)

        Public Sub New(ByVal capacity As Integer)
            MyBase.New(capacity)
        End Sub
    End Class

    Public Class PropertyDescriptorDictionary
        Inherits Dictionary(Of String, PropertyDescriptor)

        Public Sub New(ByVal capacity As Integer)
            MyBase.New(capacity)
        End Sub
    End Class

    ''' <summary>
    ''' A field's descriptor, named after the field; each object's descriptors get and set the
    ''' value through the typed property.
    ''' </summary>
    Public MustInherit Class FieldPropertyDescriptor
        Inherits PropertyDescriptor

        Public Sub New(ByVal FieldName As String)
            MyBase.New(FieldName, Nothing)
        End Sub

        Public Overrides ReadOnly Property IsReadOnly() As Boolean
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

    Public Class CheckRulesEventArgs
        Inherits EventArgs
    End Class

    Public Class BrokenRule
        Public Sub New(ByVal FieldName As String, ByVal ErrorMessage As String, ByVal ErrorMessageKey As String)
            Me.FieldName = FieldName
            Me.ErrorMessage = ErrorMessage
            Me.ErrorMessageKey = ErrorMessageKey
        End Sub

        Public ReadOnly Property FieldName() As String
        Public ReadOnly Property ErrorMessage() As String
        Public ReadOnly Property ErrorMessageKey() As String
    End Class

    Public MustInherit Class CheckFieldSecurityEventArgsBase
        Inherits EventArgs

        Protected Sub New(ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As PermissionInfo)
            Me.CustomField = CustomField
            Me.PermissionKey = PermissionKey
            Permission = Perm
        End Sub

        ''' <summary>The name asked about when it is no column, else Nothing.</summary>
        Public ReadOnly Property CustomField() As String
        Public ReadOnly Property PermissionKey() As String
        ''' <summary>What the check returns; a handler changes it to deny the field.</summary>
        Public ReadOnly Property Permission() As PermissionInfo
    End Class

    Public Class CheckFieldSecurityEventArgs(Of T)
        Inherits CheckFieldSecurityEventArgsBase

        Public Sub New(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As PermissionInfo)
            MyBase.New(CustomField, PermissionKey, Perm)
            Me.Field = CType(CObj(Field), T)
        End Sub

        Public ReadOnly Property Field() As T
    End Class

End Namespace
