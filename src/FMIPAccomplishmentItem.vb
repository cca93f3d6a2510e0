' Represents one FMIP accomplishment record and keeps it in step with the FMIP_Accomplishments
' table through OleDb. An item is built either by Load, which hands a data reader to Fetch, or by
' the create constructor from a region code and reporting year. Property setters then record
' changes in _isDirty. Remove only flags the item; a later Save picks Delete, Insert or Update
' from the IsNew, IsDeleted and IsDirty flags. Each write gets a CSLA connection manager from
' CurrentDBConnection, which must be set before Save, and releases it when the command ends.
Imports Csla.Data
Imports System.Data.OleDb
Public Class FMIPAccomplishmentItem
    Implements IHistoryItem
#Region " Business Methods "

    ''' <summary>
    ''' Each write method assigns this field and disposes it before returning, so it holds a live
    ''' manager only during that call.
    ''' </summary>
    Private DataConnectionManager As ConnectionManager(Of OleDbConnection)
    Private _CurrentDBConnection As String
    ''' <summary>
    ''' Passed to GetManager with False, so CSLA treats it as the connection string itself rather
    ''' than a name to look up. Fetch does not set it, so callers must set it on loaded and new
    ''' items before Save.
    ''' </summary>
    Public Property CurrentDBConnection() As String
        Get
            Return _CurrentDBConnection
        End Get
        Set(ByVal value As String)
            _CurrentDBConnection = value
        End Set
    End Property

    Private _Id As Guid
    ''' <summary>
    ''' Comes from Guid.NewGuid for new items or from AccomplishRecordKey for loaded ones. It is the
    ''' key that Update and Delete match in their WHERE clauses.
    ''' </summary>
    Public ReadOnly Property ItemID As Guid Implements IHistoryItem.ItemID
        Get
            Return _Id
        End Get
    End Property
    Private _ReservationCode As String = String.Empty
    Public Property ReservationCode() As String
        Get
            Return _ReservationCode
        End Get
        Set(ByVal value As String)
            ' Nothing is stored as an empty string, so the field is never Nothing and Equals below
            ' can always run on it. The dirty flag is set only when the text actually differs.
            If (value Is Nothing) Then
                value = String.Empty
            End If
            If Not _ReservationCode.Equals(value) Then
                _ReservationCode = value
                _isDirty = True
            End If
        End Set
    End Property
    Private _regionCode As String = String.Empty
    ''' <summary>
    ''' Has no setter; only the create constructor or Fetch assigns it.
    ''' </summary>
    Public ReadOnly Property RegionCode() As String
        Get
            Return _regionCode
        End Get
    End Property
    Private _reportingYear As Int16 = 0
    ''' <summary>
    ''' Set only by the create constructor or Fetch. Written to the table as FiscalYear.
    ''' </summary>
    Public ReadOnly Property ReportingYear() As Int16
        Get
            Return _reportingYear
        End Get
    End Property
    Private _forestName As String = String.Empty
    Public Property ForestName() As String Implements IHistoryItem.ForestName
        Get
            Return _forestName
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then
                value = String.Empty
            End If
            If Not _forestName.Equals(value) Then
                _forestName = value
                _isDirty = True
            End If
        End Set
    End Property
    Private _forestClass As String = String.Empty
    Public Property ForestClass() As String
        Get
            Return _forestClass
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then
                value = String.Empty
            End If
            If Not _forestClass.Equals(value) Then
                _forestClass = value
                _isDirty = True
            End If
        End Set
    End Property
    Private _fmipSegment As FMIPSegmentType
    Friend Property FMIPSegment() As FMIPSegmentType
        Get
            Return _fmipSegment
        End Get
        Set(ByVal value As FMIPSegmentType)
            ' Stored as an enum here but saved as a text code through GetFMIPStatusStringForType,
            ' and read back through GetFMIPStatusTypeForString.
            If Not _fmipSegment.Equals(value) Then
                _fmipSegment = value
                _isDirty = True
            End If
        End Set
    End Property
    Private _projectName As String = String.Empty
    Public Property ProjectName() As String
        Get
            Return _projectName
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then
                value = String.Empty
            End If
            If Not _projectName.Equals(value) Then
                _projectName = value
                ' The stored value can differ from the one assigned. A 130-character name keeps
                ' its first 125 characters, then double quotes and apostrophes become spaces.
                ' Because the Equals check compares the stored, cleaned text with the raw input,
                ' assigning "O'Neil" twice marks the item dirty both times.
                If value.Length > 125 Then
                    _projectName = value.Substring(0, 125)
                End If
                'do this here to make sure that this in't in the db
                _projectName = _projectName.Replace(ControlChars.Quote, " ")
                _projectName = _projectName.Replace("'", " ")
                _isDirty = True
            End If
        End Set
    End Property
    Private _startYear As Int16 = 0
    Public Property StartYear() As Int16
        Get
            Return _startYear
        End Get
        Set(ByVal value As Int16)
            If Not _startYear.Equals(value) Then
                _startYear = value
                _isDirty = True
            End If
        End Set
    End Property
    Private _completionYear As Int16 = 0
    Public Property CompletionYear() As Int16
        Get
            Return _completionYear
        End Get
        Set(ByVal value As Int16)
            If Not _completionYear.Equals(value) Then
                _completionYear = value
                _isDirty = True
            End If
        End Set
    End Property
    Private _fmipDollars As Single = 0.0F
    Public Property FMIPDollars() As Single
        Get
            Return _fmipDollars
        End Get
        Set(ByVal value As Single)
            If Not _fmipDollars.Equals(value) Then
                _fmipDollars = value
                _isDirty = True
            End If
        End Set
    End Property
    Private _localDollars As Single = 0.0F
    Public Property LocalDollars() As Single
        Get
            Return _localDollars
        End Get
        Set(ByVal value As Single)
            If Not _localDollars.Equals(value) Then
                _localDollars = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _Comments As String = String.Empty
    Public Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then
                value = String.Empty
            End If
            If Not _Comments.Equals(value) Then
                _Comments = value
                ' Quotes and apostrophes become spaces as in ProjectName, but no length cap is
                ' applied here.
                _Comments = _Comments.Replace(ControlChars.Quote, " ")
                _Comments = _Comments.Replace("'", " ")
                _isDirty = True
            End If
        End Set
    End Property
    Private _itemType As Int32 = 2
    ''' <summary>
    ''' Fixed at 2 for every instance; there is no setter.
    ''' </summary>
    Public ReadOnly Property ItemType() As Int32 Implements IHistoryItem.ItemType
        Get
            Return _itemType
        End Get
    End Property

    Private _isDeleted As Boolean = False
    Public ReadOnly Property IsDeleted() As Boolean Implements IHistoryItem.IsDeleted
        Get
            Return _isDeleted
        End Get
    End Property
    ''' <summary>
    ''' Set by any setter whose value changes and by the create constructor. Cleared by Fetch and by
    ''' Save.
    ''' </summary>
    Private _isDirty As Boolean = False
    Public ReadOnly Property IsDirty() As Boolean Implements IHistoryItem.IsDirty
        Get
            Return _isDirty
        End Get
    End Property
    Private _isNew As Boolean = True
    Public ReadOnly Property IsNew() As Boolean Implements IHistoryItem.IsNew
        Get
            Return _isNew
        End Get
    End Property
#End Region
#Region " Constructors "
    ''' <summary>
    ''' Keeps callers from building an empty item; instances come from Load or the Friend
    ''' constructor.
    ''' </summary>
    Private Sub New()
        ' require use of factory methods
    End Sub
    ''' <summary>
    ''' The reader must already be positioned on a row, because Fetch reads the current row's
    ''' columns directly.
    ''' </summary>
    Friend Shared Function Load(ByVal dr As OleDbDataReader) As FMIPAccomplishmentItem
        Return New FMIPAccomplishmentItem(dr)
    End Function
    ''' <summary>
    ''' Private Constructor | Load existing
    ''' </summary>
    ''' <param name="dr">Existing Record</param>
    Private Sub New(ByVal dr As OleDbDataReader)
        Fetch(dr)
    End Sub
    ''' <summary>
    ''' Friend Constructor | Create New
    ''' </summary>
    ''' <param name="regioncode">Region Code</param>
    ''' <param name="reportingyear">Reporting Year</param>
    Friend Sub New(ByVal regioncode As String, ByVal reportingyear As Int16)
        ' A new item gets a fresh key, and its start and completion years default to the reporting
        ' year. It is marked new and dirty so the first Save inserts it.
        _Id = Guid.NewGuid
        _regionCode = regioncode
        _reportingYear = reportingyear
        _startYear = reportingyear
        _completionYear = reportingyear
        _isDirty = True
        _isNew = True
    End Sub
#End Region

#Region " Data Access "
    Friend Sub Save()
        ' Save decides what to write: removed existing items are deleted, new items that are not
        ' removed are inserted, and changed existing items are updated. An item that is new and
        ' removed writes nothing, and a clean existing item writes nothing.
        If IsDeleted AndAlso Not Me.IsNew Then
            Delete()
        Else
            If IsNew AndAlso Not IsDeleted Then
                Insert()
            Else
                If Not IsNew AndAlso IsDirty Then
                    Update()
                End If
            End If
        End If
        ' If the write above throws, these lines are skipped, so the item keeps its flags and can
        ' be saved again. _isDeleted is never cleared.
        _isDirty = False
        _isNew = False
    End Sub
    Private Sub IHistoryItem_Save() Implements IHistoryItem.Save
        Me.Save()
    End Sub
    Friend Sub Remove()
        ' Only marks the item; its row is deleted on the next Save.
        _isDeleted = True
    End Sub
    Private Sub IHistoryItem_Remove() Implements IHistoryItem.Remove
        Me.Remove()
    End Sub
#End Region

#Region " Data Access Support "
    Private Sub Fetch(ByVal dr As OleDbDataReader)
        ' value of properties
        If Not dr.IsDBNull(dr.GetOrdinal("AccomplishRecordKey")) Then
            _Id = dr.GetGuid(dr.GetOrdinal("AccomplishRecordKey"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("ReservationCode")) Then
            _ReservationCode = dr.GetString(dr.GetOrdinal("ReservationCode"))
        End If
        'region code is not optional when adding a record (db should enforce)
        If Not dr.IsDBNull(dr.GetOrdinal("RegionCode")) Then
            _regionCode = dr.GetString(dr.GetOrdinal("RegionCode"))
        End If
        'reporting year is not optional when adding a record (db should enforce)
        If Not dr.IsDBNull(dr.GetOrdinal("RPT_YEAR")) Then
            _reportingYear = dr.GetInt16(dr.GetOrdinal("RPT_YEAR"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("ForestName")) Then
            _forestName = dr.GetString(dr.GetOrdinal("ForestName"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("CLASS")) Then
            _forestClass = dr.GetString(dr.GetOrdinal("CLASS"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("PROJCAT")) Then
            ' A PROJCAT text that matches no known code becomes the enum's default value; see
            ' GetFMIPStatusTypeForString.
            _fmipSegment = GetFMIPStatusTypeForString(dr.GetString(dr.GetOrdinal("PROJCAT")))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("PROJNAME")) Then
            _projectName = dr.GetString(dr.GetOrdinal("PROJNAME"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("STARTYR")) Then
            _startYear = dr.GetInt16(dr.GetOrdinal("STARTYR"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("COMPYR")) Then
            _completionYear = dr.GetInt16(dr.GetOrdinal("COMPYR"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("FMIP")) Then
            ' GetFloat needs the FMIP and LOCALDOL columns to be single-precision; any other type
            ' makes the read fail.
            _fmipDollars = dr.GetFloat(dr.GetOrdinal("FMIP"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("LOCALDOL")) Then
            _localDollars = dr.GetFloat(dr.GetOrdinal("LOCALDOL"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("Comments")) Then
            _Comments = dr.GetString(dr.GetOrdinal("Comments"))
        End If
        ' A freshly loaded item is existing and clean, so Save writes nothing until a property
        ' changes or Remove is called.
        _isDirty = False
        _isNew = False
    End Sub

    Private Function GetFMIPStatusTypeForString(ByVal typestring As String) As FMIPSegmentType
        Dim tps As FMIPSegmentType
        ' Reverses GetFMIPStatusStringForType. Matching is exact and case-sensitive, and a string
        ' that matches no Case leaves tps at its default numeric zero.
        Select Case typestring
            Case "Rem_Sen"
                tps = FMIPSegmentType.RemoteSensing
                Exit Select
            Case "For_Map"
                tps = FMIPSegmentType.ForestMapping
                Exit Select
            Case "Fld_Inv"
                tps = FMIPSegmentType.FieldInventory
                Exit Select
            Case "Inv_Anl"
                tps = FMIPSegmentType.InventoryAnalysis
                Exit Select
            Case "For_His"
                tps = FMIPSegmentType.ForestHistory
                Exit Select
            Case "Int_Res"
                tps = FMIPSegmentType.IRMP
                Exit Select
            Case "Mgt_Pln"
                tps = FMIPSegmentType.ManagementPlanning
                Exit Select
            Case "Env_Asm"
                tps = FMIPSegmentType.EnvironmentalAssessment
                Exit Select
        End Select
        Return tps
    End Function

    Private Sub Insert()
        ' The PARAMETERS clause declares typed Access query parameters. OleDb binds parameters by
        ' position, not by name, so the key must be added first and DoInsertUpdate must add the
        ' rest in exactly the declared order.
        Dim sql As String = "PARAMETERS AccomplishRecordKey Guid, ReservationCode Text ( 255 ), ForestClass Text ( 255 ), ProjectCategory Text ( 255 ), StartYear Short, CompletionYear Short, FMIPDollars IEEESingle, LocalDollars IEEESingle, ProjectName Text ( 255 ), Comments Text ( 255 ), FiscalYear Short; INSERT INTO FMIP_Accomplishments ( AccomplishRecordKey, ReservationCode, ForestClass, ProjectCategory, StartYear, CompletionYear, FMIPDollars, LocalDollars, ProjectName, Comments, FiscalYear ) SELECT [AccomplishRecordKey], [ReservationCode], [ForestClass], [ProjectCategory], [StartYear], [CompletionYear], [FMIPDollars], [LocalDollars], [ProjectName], [Comments], [FiscalYear]"
        Me.DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(Me.CurrentDBConnection, False)
        Try
            Using cm = DataConnectionManager.Connection.CreateCommand
                cm.CommandText = sql
                cm.Parameters.AddWithValue("AccomplishRecordKey", _Id)
                DoInsertUpdate(cm)
            End Using
        Finally
            ' Disposing in Finally releases the manager even when the command throws.
            DataConnectionManager.Dispose()
        End Try
    End Sub
    Private Sub Update()
        ' Declares the same parameters, in the same order, as Insert, so DoInsertUpdate can fill
        ' both. The key is declared first even though it is used only in the WHERE clause, which
        ' is why it is added before the other values.
        Dim sql As String = "PARAMETERS AccomplishRecordKey Guid, ReservationCode Text ( 255 ), ForestClass Text ( 255 ), ProjectCategory Text ( 255 ), StartYear Short, CompletionYear Short, FMIPDollars IEEESingle, LocalDollars IEEESingle, ProjectName Text ( 255 ), Comments Text ( 255 ), FiscalYear Short; UPDATE FMIP_Accomplishments SET FMIP_Accomplishments.ReservationCode = [ReservationCode], FMIP_Accomplishments.ForestClass = [ForestClass], FMIP_Accomplishments.ProjectCategory = [ProjectCategory], FMIP_Accomplishments.StartYear = [StartYear], FMIP_Accomplishments.CompletionYear = [CompletionYear], FMIP_Accomplishments.FMIPDollars = [FMIPDollars], FMIP_Accomplishments.LocalDollars = [LocalDollars], FMIP_Accomplishments.ProjectName = [ProjectName], FMIP_Accomplishments.Comments = [Comments], FMIP_Accomplishments.FiscalYear = [FiscalYear] WHERE (((FMIP_Accomplishments.AccomplishRecordKey)=[AccomplishRecordKey]))"
        Me.DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(Me.CurrentDBConnection, False)
        Try
            Using cm = DataConnectionManager.Connection.CreateCommand
                cm.CommandText = sql
                cm.Parameters.AddWithValue("AccomplishRecordKey", _Id)
                DoInsertUpdate(cm)
            End Using
        Finally
            DataConnectionManager.Dispose()
        End Try
    End Sub

    Private Sub DoInsertUpdate(ByVal cm As OleDbCommand)
        ' The order of the additions below follows the PARAMETERS declarations after the key,
        ' ending with FiscalYear. Reordering them would bind values to the wrong columns.
        cm.CommandType = CommandType.Text
        With cm
            .Parameters.AddWithValue("ReservationCode", Me.ReservationCode)
            .Parameters.AddWithValue("ForestClass", Me.ForestClass)
            .Parameters.AddWithValue("ProjectCategory", GetFMIPStatusStringForType(Me.FMIPSegment))
            .Parameters.AddWithValue("StartYear", Me.StartYear)
            .Parameters.AddWithValue("CompletionYear", Me.CompletionYear)
            .Parameters.AddWithValue("FMIPDollars", Me.FMIPDollars)
            .Parameters.AddWithValue("LocalDollars", Me.LocalDollars)
            .Parameters.AddWithValue("ProjectName", Me.ProjectName)
            .Parameters.AddWithValue("Comments", Me.Comments)
            .Parameters.AddWithValue("FiscalYear", Me.ReportingYear)
            .ExecuteNonQuery()
        End With
    End Sub
    Private Function GetFMIPStatusStringForType(ByVal index As FMIPSegmentType) As String
        Dim shash() As String = {"Rem_Sen", "For_Map", "Fld_Inv", "Inv_Anl", "For_His", "Int_Res", "Mgt_Pln", "Env_Asm"}
        ' An enum value is used directly as an array index, so each code's position must equal its
        ' enum member's numeric value; for example, 2 yields "Fld_Inv". A value outside 0 to 7
        ' throws IndexOutOfRangeException.
        Return shash(CInt(index))
    End Function

    Private Sub Delete()
        ' Binds only the key, so it removes the one row whose AccomplishRecordKey equals this
        ' item's _Id.
        Dim sql As String = "PARAMETERS [AccomplishRecordKey] Guid;DELETE(FMIP_Accomplishments.AccomplishRecordKey)FROM(FMIP_Accomplishments)WHERE(((FMIP_Accomplishments.AccomplishRecordKey) = [AccomplishRecordKey]))"
        Me.DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(Me.CurrentDBConnection, False)

        Try
            Using cm = DataConnectionManager.Connection.CreateCommand
                cm.CommandText = sql
                cm.Parameters.AddWithValue("AccomplishRecordKey", _Id)
                cm.ExecuteNonQuery()
            End Using
        Finally
            DataConnectionManager.Dispose()
        End Try
    End Sub

#End Region


End Class
