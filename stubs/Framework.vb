' Stand-in for the rest of the business-layer framework that the business objects import, which
' can't be had here: the security, editor and data-access types they use.

Namespace MicroFour.StrataFrame.Security

    ''' <summary>
    ''' Whether a field may be used. The sign-in and role service behind it is not rebuilt, so a
    ''' field is granted unless a field-security handler says otherwise.
    ''' </summary>
    Public Class PermissionInfo
        Public Property Granted() As Boolean = True
    End Class

End Namespace

Namespace MicroFour.StrataFrame.UI.Windows.Forms

    <AttributeUsage(AttributeTargets.Property)> _
    Public Class BusinessFieldDisplayInEditorAttribute
        Inherits Attribute
    End Class

End Namespace

Namespace MicroFour.StrataFrame.DataAccess

    ''' <summary>
    ''' SQLite stands in for SQL Server: the host sets the database file that every fill reads.
    ''' </summary>
    Public NotInheritable Class DatabaseSettings
        Public Shared Property DatabaseFile() As String
    End Class

End Namespace
