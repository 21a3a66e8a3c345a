' Stand-in for the host's sign-in and permissions: the signed-in user is an ixUser row, the policies are rows of
' t_security_policy (user, object name, optional rkv_id, read, write, group level). No row means no rights.
Namespace Secure.Interface

    Public Interface ISecurityPolicy
        ReadOnly Property AllowRead As Boolean
        ReadOnly Property AllowWrite As Boolean
        ReadOnly Property GroupLevel As Integer
    End Interface

    Public Interface ISecurityProvider
        ReadOnly Property CurrentUser As DRARALIOSecurity.SecurityUser
        Function GetInheritedSecPolicy(objectName As String) As ISecurityPolicy
        Function GetInheritedSecPolicyProjectDependend(objectName As String, rkvId As String) As ISecurityPolicy
    End Interface

End Namespace

Namespace DRARALIOSecurity

    Public Class SecurityUser
        Public Property ID As Integer
        Public Property Name As String
        Public Property PNR As String
    End Class

    Public Class DRARALIOSecurityPolicy
        Implements Secure.Interface.ISecurityPolicy

        Public Sub New(allowRead As Boolean, allowWrite As Boolean, groupLevel As Integer)
            Me.AllowRead = allowRead
            Me.AllowWrite = allowWrite
            Me.GroupLevel = groupLevel
        End Sub

        Public ReadOnly Property AllowRead As Boolean Implements Secure.Interface.ISecurityPolicy.AllowRead
        Public ReadOnly Property AllowWrite As Boolean Implements Secure.Interface.ISecurityPolicy.AllowWrite
        Public ReadOnly Property GroupLevel As Integer Implements Secure.Interface.ISecurityPolicy.GroupLevel
    End Class

    ''' <summary>Signs in one ixUser row and answers the policies of that user from t_security_policy.</summary>
    Public Class DRARALIOSecurityProvider
        Implements Secure.Interface.ISecurityProvider

        Public Shared Property Instance As DRARALIOSecurityProvider

        Private ReadOnly m_ds As TORTERIO.XMLStructure.TORTERIODataSource
        Private ReadOnly m_User As SecurityUser

        ''' <summary>Signs in the ixUser row with this id; the provider becomes the shared instance.</summary>
        Public Sub New(ds As TORTERIO.XMLStructure.TORTERIODataSource, userId As Integer)
            m_ds = ds
            Dim row As DataRow = ds.GetFirstRow("select id, name, pnr from ixuser where id = @id", ds.GetNewParameter("@id", userId))
            If row Is Nothing Then Throw New ArgumentException("Kein Benutzer mit der ID " & userId)
            m_User = New SecurityUser With {.ID = CInt(row("id")), .Name = row("name").ToString(), .PNR = row("pnr").ToString()}
            Instance = Me
        End Sub

        Public Function Policy(objectName As String, rkvId As String) As DRARALIOSecurityPolicy
            Dim dt As DataTable = m_ds.RunQuery("select rkv_id, allowread, allowwrite, grouplevel from t_security_policy where userid = @uid and objectname = @name",
                                                m_ds.GetNewParameter("@uid", m_User.ID), m_ds.GetNewParameter("@name", objectName))
            Dim general As DataRow = Nothing, exact As DataRow = Nothing, [property] As DataRow = Nothing
            For Each r As DataRow In dt.Rows
                Dim rowRkv As String = If(r.IsNull("rkv_id"), "", r("rkv_id").ToString())
                If rowRkv = "" Then
                    general = r
                ElseIf String.Equals(rowRkv, rkvId, StringComparison.OrdinalIgnoreCase) Then
                    exact = r
                ElseIf rkvId IsNot Nothing AndAlso rkvId.Length >= 6 AndAlso String.Equals(rowRkv, rkvId.Substring(0, 6), StringComparison.OrdinalIgnoreCase) Then
                    [property] = r
                End If
            Next
            Dim found As DataRow = If(exact, If([property], general))
            If found Is Nothing Then Return New DRARALIOSecurityPolicy(False, False, 9999)
            Return New DRARALIOSecurityPolicy(CBool(found("allowread")), CBool(found("allowwrite")), CInt(found("grouplevel")))
        End Function

        Public ReadOnly Property User As SecurityUser Implements Secure.Interface.ISecurityProvider.CurrentUser
            Get
                Return m_User
            End Get
        End Property

        Private Function PolicyOf(objectName As String) As Secure.Interface.ISecurityPolicy Implements Secure.Interface.ISecurityProvider.GetInheritedSecPolicy
            Return Policy(objectName, Nothing)
        End Function

        Private Function PolicyOf(objectName As String, rkvId As String) As Secure.Interface.ISecurityPolicy Implements Secure.Interface.ISecurityProvider.GetInheritedSecPolicyProjectDependend
            Return Policy(objectName, rkvId)
        End Function

        Public Shared ReadOnly Property CurrentUser As SecurityUser
            Get
                Return Instance.m_User
            End Get
        End Property

        Public Shared Function GetInheritedSecPolicy(objectName As String) As DRARALIOSecurityPolicy
            Return Instance.Policy(objectName, Nothing)
        End Function

        Public Shared Function GetInheritedSecPolicyProjectDependend(objectName As String, rkvId As String) As DRARALIOSecurityPolicy
            Return Instance.Policy(objectName, rkvId)
        End Function

        Public Shared Function GetInheritedSecPolicySimpleDataProvider(objectName As String) As DRARALIOSecurityPolicy
            Return Instance.Policy(objectName, Nothing)
        End Function
    End Class

End Namespace
