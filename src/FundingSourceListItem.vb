''' <summary>
''' Holds a funding source value and its description. The constructor sets both once, and the two
''' read-only properties only return them, so neither changes afterward.
''' </summary>
Public Class FundingSourceListItem
    Private _FundingSource As String
    Public Sub New(FundingSource As String, FundingSourceDesc As String)
        _FundingSource = FundingSource
        _FundingSourceDesc = FundingSourceDesc
    End Sub
    Public ReadOnly Property FundingSource() As String
        Get
            Return _FundingSource
        End Get
    End Property
    Private _FundingSourceDesc As String

    Public ReadOnly Property FundingSourceDesc() As String
        Get
            Return _FundingSourceDesc
        End Get
    End Property


End Class
