' Stand-in for CSLA .NET Csla.Security (not obtainable here): identity with roles, principal, log-on criteria.
Imports System.Security.Principal

Namespace Csla.Security

    Friend Interface ICheckRoles
        Function IsInRole(role As String) As Boolean
    End Interface

    Public MustInherit Class CslaIdentityBase(Of T)
        Inherits ReadOnlyBase(Of T)
        Implements IIdentity, ICheckRoles

        Private _name As String = String.Empty
        Private _authenticationType As String = String.Empty
        Private _isAuthenticated As Boolean
        Private _roles As Core.MobileList(Of String)

        Public Property Name As String Implements IIdentity.Name
            Get
                Return _name
            End Get
            Protected Set(value As String)
                _name = value
            End Set
        End Property

        Public Property AuthenticationType As String Implements IIdentity.AuthenticationType
            Get
                Return _authenticationType
            End Get
            Protected Set(value As String)
                _authenticationType = value
            End Set
        End Property

        Public Property IsAuthenticated As Boolean Implements IIdentity.IsAuthenticated
            Get
                Return _isAuthenticated
            End Get
            Protected Set(value As Boolean)
                _isAuthenticated = value
            End Set
        End Property

        Protected Property Roles As Core.MobileList(Of String)
            Get
                Return _roles
            End Get
            Set(value As Core.MobileList(Of String))
                _roles = value
            End Set
        End Property

        Private Function CheckRole(role As String) As Boolean Implements ICheckRoles.IsInRole
            Return _roles IsNot Nothing AndAlso _roles.Contains(role)
        End Function
    End Class

    Public Class CslaPrincipal
        Implements IPrincipal

        Private ReadOnly _identity As IIdentity

        Protected Sub New(identity As IIdentity)
            _identity = identity
        End Sub

        Public Overridable ReadOnly Property Identity As IIdentity Implements IPrincipal.Identity
            Get
                Return _identity
            End Get
        End Property

        ''' <summary>Answers from the identity's roles when the identity is a CslaIdentityBase.</summary>
        Public Overridable Function IsInRole(role As String) As Boolean Implements IPrincipal.IsInRole
            Dim check = TryCast(_identity, ICheckRoles)
            Return check IsNot Nothing AndAlso check.IsInRole(role)
        End Function
    End Class

    Public Class UnauthenticatedPrincipal
        Inherits CslaPrincipal

        ''' <summary>
        ''' The identity is a GenericIdentity with an empty name, so it reads as not authenticated
        ''' with an empty AuthenticationType, and IsInRole gives False for every role because it is
        ''' not an ICheckRoles; in CSLA .NET this principal carries CSLA's own
        ''' UnauthenticatedIdentity instead.
        ''' </summary>
        Public Sub New()
            MyBase.New(New GenericIdentity(String.Empty))
        End Sub
    End Class

    Public Class UsernameCriteria
        Private ReadOnly _username As String
        Private ReadOnly _password As String

        Public Sub New(username As String, password As String)
            _username = username
            _password = password
        End Sub

        Public ReadOnly Property Username As String
            Get
                Return _username
            End Get
        End Property

        Public ReadOnly Property Password As String
            Get
                Return _password
            End Get
        End Property
    End Class

End Namespace
