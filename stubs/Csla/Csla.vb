' Stand-in for CSLA .NET (Csla, Csla.Core, Csla.Validation; not obtainable here): an in-process data portal that
' picks the private DataPortal_*/Child_* overload by the argument's run-time type, managed properties, and the
' read-only, editable, list and criteria bases the program uses.
Imports System.ComponentModel
Imports System.Linq.Expressions
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Security.Principal

Namespace Csla

    Public NotInheritable Class DataPortal
        Private Sub New()
        End Sub

        Public Shared Function Create(Of T)() As T
            Dim obj = NewObject(Of T)()
            CallMethod(obj, "DataPortal_Create", New Object() {})
            Dim state = TryCast(obj, Core.IPortalState)
            If state IsNot Nothing Then state.MarkNew()
            Return obj
        End Function

        Public Shared Function Fetch(Of T)(criteria As Object) As T
            Return FetchObject(Of T)("DataPortal_Fetch", New Object() {criteria})
        End Function

        Public Shared Function FetchChild(Of T)(ParamArray parameters() As Object) As T
            ' Nothing in this stub marks an object as a child, whereas CSLA's FetchChild does.
            ' Here Child_Fetch is called and the object is marked old, exactly as for a root
            ' fetch.
            Return FetchObject(Of T)("Child_Fetch", If(parameters, New Object() {Nothing}))
        End Function

        Public Shared Sub Delete(Of T)(criteria As Object)
            CallMethod(NewObject(Of T)(), "DataPortal_Delete", New Object() {criteria})
        End Sub

        Private Shared Function FetchObject(Of T)(methodName As String, args() As Object) As T
            Dim obj = NewObject(Of T)()
            CallMethod(obj, methodName, args)
            Dim state = TryCast(obj, Core.IPortalState)
            If state IsNot Nothing Then state.MarkOld()
            Return obj
        End Function

        Private Shared Function NewObject(Of T)() As T
            Try
                Return DirectCast(Activator.CreateInstance(GetType(T), True), T)
            Catch ex As TargetInvocationException When ex.InnerException IsNot Nothing
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Throw
            End Try
        End Function

        ' Calls the most specific instance method of that name (any access, declared anywhere in the hierarchy)
        ' whose parameters accept the arguments' run-time types.
        Private Shared Sub CallMethod(target As Object, methodName As String, args() As Object)
            Dim best As MethodInfo = Nothing
            Dim level = target.GetType()
            Do While level IsNot Nothing
                For Each m In level.GetMethods(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
                    If m.Name = methodName AndAlso Fits(m, args) AndAlso
                       (best Is Nothing OrElse (MoreSpecific(m, best) AndAlso Not MoreSpecific(best, m))) Then best = m
                Next
                level = level.BaseType
            Loop
            If best Is Nothing Then Throw New MissingMethodException(target.GetType().FullName, methodName)
            Try
                best.Invoke(target, args)
            Catch ex As TargetInvocationException When ex.InnerException IsNot Nothing
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            End Try
        End Sub

        Private Shared Function Fits(m As MethodInfo, args() As Object) As Boolean
            Dim ps = m.GetParameters()
            If ps.Length <> args.Length Then Return False
            For i = 0 To ps.Length - 1
                Dim pt = ps(i).ParameterType
                If args(i) Is Nothing Then
                    If pt.IsValueType AndAlso Nullable.GetUnderlyingType(pt) Is Nothing Then Return False
                ElseIf Not pt.IsInstanceOfType(args(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        Private Shared Function MoreSpecific(a As MethodInfo, b As MethodInfo) As Boolean
            Dim pa = a.GetParameters(), pb = b.GetParameters()
            For i = 0 To pa.Length - 1
                If Not pb(i).ParameterType.IsAssignableFrom(pa(i).ParameterType) Then Return False
            Next
            Return True
        End Function
    End Class

    Public Class PropertyInfo(Of T)
        Private ReadOnly _name As String

        Friend Sub New(name As String)
            _name = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        ' As in CSLA, an unset String property reads as "".
        Friend ReadOnly Property DefaultValue As T
            Get
                If GetType(T) Is GetType(String) Then Return DirectCast(CObj(String.Empty), T)
                Return Nothing
            End Get
        End Property
    End Class

    Public NotInheritable Class ApplicationContext
        Private Shared _user As IPrincipal

        Private Sub New()
        End Sub

        ''' <summary>An unauthenticated principal until someone logs on; never Nothing.</summary>
        Public Shared Property User As IPrincipal
            Get
                ' The principal is held in a shared field of this stub. In a Windows Forms
                ' application CSLA reads and writes Thread.CurrentPrincipal instead, so setting
                ' one here leaves Thread.CurrentPrincipal unchanged.
                If _user Is Nothing Then _user = New Global.Csla.Security.UnauthenticatedPrincipal()
                Return _user
            End Get
            Set(value As IPrincipal)
                _user = value
            End Set
        End Property
    End Class

    Public MustInherit Class ReadOnlyBase(Of T)
        Inherits Core.ManagedObjectBase(Of T)

        Protected Sub New()
            AddBusinessRules()
        End Sub

        Protected Overridable Sub AddBusinessRules()
        End Sub
    End Class

    Public MustInherit Class CriteriaBase(Of T)
        Inherits Core.ManagedObjectBase(Of T)

        Protected Sub New()
        End Sub
    End Class

    Public MustInherit Class BusinessBase(Of T)
        Inherits Core.ManagedObjectBase(Of T)
        Implements Core.ISavable, Core.IPortalState

        Private _isNew As Boolean = True
        Private _isDirty As Boolean = True
        Private _isDeleted As Boolean
        Private _bypassChecks As Boolean

        Protected Sub New()
            AddBusinessRules()
        End Sub

        Protected Overridable Sub AddBusinessRules()
        End Sub

        Public ReadOnly Property IsNew As Boolean
            Get
                Return _isNew
            End Get
        End Property

        Public ReadOnly Property IsDirty As Boolean
            Get
                Return _isDirty
            End Get
        End Property

        Public ReadOnly Property IsDeleted As Boolean
            Get
                Return _isDeleted
            End Get
        End Property

        ''' <summary>While the returned object is not disposed, SetProperty only stores values.</summary>
        Protected ReadOnly Property BypassPropertyChecks As IDisposable
            Get
                _bypassChecks = True
                Return New Core.DisposeAction(Sub() _bypassChecks = False)
            End Get
        End Property

        Protected Sub SetProperty(Of P)(propertyInfo As PropertyInfo(Of P), newValue As P)
            ' Unlike CSLA, no write authorization is checked, no business rules run and no
            ' PropertyChanged event is raised. The only check is Object.Equals against the stored
            ' value, and a changed value marks the object dirty unless BypassPropertyChecks is
            ' active.
            If Object.Equals(ReadProperty(propertyInfo), newValue) Then Return
            LoadProperty(propertyInfo, newValue)
            If Not _bypassChecks Then _isDirty = True
        End Sub

        Public Sub Delete()
            ' CSLA refuses to mark a child object deleted this way and checks delete
            ' authorization. This stub does neither and sets both flags unconditionally.
            _isDeleted = True
            _isDirty = True
        End Sub

        ''' <summary>Inserts, updates or deletes a dirty object through its DataPortal_* methods and returns it.</summary>
        Public Overridable Function Save() As T
            ' CSLA's Save also throws when the object is invalid or is a child, and it passes the
            ' object through the data portal, returning the object that comes back. Here the
            ' DataPortal_* methods run directly on this instance, and this instance is what is
            ' returned.
            If _isDirty Then
                If _isDeleted Then
                    If Not _isNew Then DataPortal_DeleteSelf()
                    MarkNew()
                ElseIf _isNew Then
                    DataPortal_Insert()
                    MarkOld()
                Else
                    DataPortal_Update()
                    MarkOld()
                End If
            End If
            Return DirectCast(CObj(Me), T)
        End Function

        Private Function SaveObject() As Object Implements Core.ISavable.Save
            Return Save()
        End Function

        Protected Overridable Sub DataPortal_Create()
        End Sub

        Protected Overridable Sub DataPortal_Insert()
            Throw New NotSupportedException("Insert is not implemented by " & Me.GetType().Name)
        End Sub

        Protected Overridable Sub DataPortal_Update()
            Throw New NotSupportedException("Update is not implemented by " & Me.GetType().Name)
        End Sub

        Protected Overridable Sub DataPortal_DeleteSelf()
            Throw New NotSupportedException("Delete is not implemented by " & Me.GetType().Name)
        End Sub

        Private Sub MarkOld() Implements Core.IPortalState.MarkOld
            _isNew = False
            _isDeleted = False
            _isDirty = False
        End Sub

        Private Sub MarkNew() Implements Core.IPortalState.MarkNew
            _isNew = True
            _isDeleted = False
            _isDirty = True
        End Sub
    End Class

    ''' <summary>A BindingList that refuses changes while IsReadOnly (the default) is True.</summary>
    Public MustInherit Class ReadOnlyBindingListBase(Of T, C)
        Inherits BindingList(Of C)

        Private _isReadOnly As Boolean = True

        Protected Sub New()
            AllowNew = False
            AllowEdit = False
            AllowRemove = False
        End Sub

        Public Property IsReadOnly As Boolean
            Get
                Return _isReadOnly
            End Get
            Protected Set(value As Boolean)
                _isReadOnly = value
            End Set
        End Property

        Private Sub CheckWritable()
            If _isReadOnly Then Throw New NotSupportedException("The list is read-only.")
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As C)
            CheckWritable()
            MyBase.InsertItem(index, item)
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As C)
            CheckWritable()
            MyBase.SetItem(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            CheckWritable()
            MyBase.RemoveItem(index)
        End Sub

        Protected Overrides Sub ClearItems()
            CheckWritable()
            MyBase.ClearItems()
        End Sub
    End Class

End Namespace

Namespace Csla.Core

    Public Interface ISavable
        Function Save() As Object
    End Interface

    Public Class MobileList(Of T)
        Inherits List(Of T)

        Public Sub New()
        End Sub

        Public Sub New(collection As IEnumerable(Of T))
            MyBase.New(collection)
        End Sub
    End Class

    ''' <summary>Per-instance storage for properties registered with RegisterProperty.</summary>
    Public MustInherit Class ManagedObjectBase(Of T)
        Private ReadOnly _values As New Dictionary(Of Object, Object)

        Protected Shared Function RegisterProperty(Of P)(propertyLambda As Expression(Of Func(Of T, Object))) As PropertyInfo(Of P)
            Dim body = propertyLambda.Body
            Do While body.NodeType = ExpressionType.Convert OrElse body.NodeType = ExpressionType.ConvertChecked OrElse body.NodeType = ExpressionType.TypeAs
                body = DirectCast(body, UnaryExpression).Operand
            Loop
            Dim member = TryCast(body, MemberExpression)
            If member Is Nothing Then Throw New ArgumentException("The expression must name a property.", NameOf(propertyLambda))
            Return New PropertyInfo(Of P)(member.Member.Name)
        End Function

        Protected Function ReadProperty(Of P)(propertyInfo As PropertyInfo(Of P)) As P
            Dim value As Object = Nothing
            If _values.TryGetValue(propertyInfo, value) Then Return DirectCast(value, P)
            Return propertyInfo.DefaultValue
        End Function

        Protected Function GetProperty(Of P)(propertyInfo As PropertyInfo(Of P)) As P
            Return ReadProperty(propertyInfo)
        End Function

        Protected Sub LoadProperty(Of P)(propertyInfo As PropertyInfo(Of P), newValue As P)
            _values(propertyInfo) = newValue
        End Sub
    End Class

    Friend Interface IPortalState
        Sub MarkOld()
        Sub MarkNew()
    End Interface

    Friend NotInheritable Class DisposeAction
        Implements IDisposable
        Private _action As Action

        Public Sub New(action As Action)
            _action = action
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If _action IsNot Nothing Then _action()
            _action = Nothing
        End Sub
    End Class

End Namespace

Namespace Csla.Validation

    ' The program imports this namespace but uses nothing from it; this type only makes the namespace exist.
    Public Enum RuleSeverity
        [Error]
        Warning
        Information
    End Enum

End Namespace
