' User contract that inherits CSLA ISavable, so it can be saved.
Imports Csla.Core

Public Interface IInFoDatUser
Inherits ISavable

    Property UserName() As String
#Region "Other properties"

  Property FullName As String

  Property Password As String

#End Region

End Interface
