Imports System.Linq
Imports Csla
Public Class MockUserRole

#Region "Business Properties"
    Public Property Username As String    ' (CSLA Child, Many to many Lookup Child Bindable Collection)
    ''' <summary>
    ''' A free-form string, not an enum, so role names must match exactly.
    ''' </summary>
    Public Property Role As String        ' (AgencyUnit Administrator, Program Administrator, Assistant, Evaluator)
#End Region

End Class
