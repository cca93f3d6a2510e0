' Holds one funding-need row, keyed by a Guid, for a reservation code, forest class and segment,
' and keeps new, dirty and deleted flags that decide how it is written back. Items come either
' from the public constructor, which marks them new and dirty, or from Load, whose Fetch reads a
' data reader row and clears both flags. Property setters raise the dirty flag only on real
' changes, Remove only marks deletion, and Save then runs Delete, Insert or Update. Each of those
' first calls AcquireConnectionManager, so CurrentDBConnection must be set before Save.
Imports Csla
Imports System.Data.OleDb
Imports InFoDat.FMIP.FMIPTypes


Public Class FMIPSegmentNeedItem
    Implements IDisposable
#Region " Business Methods "
    ''' <summary>
    ''' Replaced on every database operation by AcquireConnectionManager and released by Dispose.
    ''' </summary>
    Private DataConnectionManager As Data.ConnectionManager(Of OleDbConnection)

    ''' <summary>
    ''' Passed to GetManager with isDatabaseName False, so it is used directly as the OLE DB
    ''' connection string.
    ''' </summary>
    Public Property CurrentDBConnection As String

    ''' <summary>
    ''' Written to the FiscalYear column on insert and update; Fetch does not read it back.
    ''' </summary>
    Public Property CurrentPlanYear As Integer

    Dim _Id As Guid

    Public ReadOnly Property ItemID As Guid
        Get
            Return _Id
        End Get
    End Property


    Dim _statusRecordKey As String

    Public ReadOnly Property StatusRecordKey As String
        Get
            ' Worked example: ResKey "AB12", ForestClass "C", NeedYear 3 and the segment whose
            ' stored code is "Fld_Inv" give "AB12_C_3_Fld_Inv".
            Dim Result As String = ("[RC]_[FC]_[NY]_[SC]")


            Result = Result.Replace("[RC]", ResKey)
            Result = Result.Replace("[FC]", ForestClass)
            Result = Result.Replace("[NY]", NeedYear.ToString())
            Result = Result.Replace("[SC]", GetFMIPStatusStringForType(FMIPSegment))
            ' The key is rebuilt on every read, so the cached field always matches the current
            ' NeedYear and segment.
            _statusRecordKey = Result
            Return _statusRecordKey
        End Get
    End Property

    Dim _resKey As String

    Public ReadOnly Property ResKey() As String
        Get
            Return _resKey
        End Get
    End Property

    Dim _agencyKey As String

    Public ReadOnly Property AgencyKey() As String
        Get
            Return _agencyKey
        End Get
    End Property

    Dim _regionCode As String

    Public ReadOnly Property RegionCode() As String
        Get
            Return _regionCode
        End Get
    End Property

    Dim _forestClass As String

    Public ReadOnly Property ForestClass() As String
        Get
            Return _forestClass
        End Get
    End Property

    Dim _fmipSegment As FMIPSegmentType

    Friend Property FMIPSegment() As FMIPSegmentType
        Get
            Return _fmipSegment
        End Get
        Set(value As FMIPSegmentType)
            ' Assigning an equal value leaves the dirty flag alone, so Save skips the update for
            ' unchanged items.
            If Not _fmipSegment.Equals(value) Then
                _fmipSegment = value
                _isDirty = True
            End If
        End Set
    End Property

    Dim _needYear As Short = 0

    Public Property NeedYear As Short
        Get
            Return _needYear
        End Get
        Set(value As Short)
            If Not _needYear.Equals(value) Then
                _needYear = value
                _isDirty = True
            End If
        End Set
    End Property

    Dim _availableFunds As Single = 0

    Public Property AvailableFunds As Single
        Get
            Return _availableFunds
        End Get
        Set(value As Single)
            If Not _availableFunds.Equals(value) Then
                _availableFunds = value
                _isDirty = True
            End If
        End Set
    End Property

    Dim _neededFunds As Single = 0

    Public Property NeededFunds As Single
        Get
            Return _neededFunds
        End Get
        Set(value As Single)
            If Not _neededFunds.Equals(value) Then
                _neededFunds = value
                _isDirty = True
            End If
        End Set
    End Property

    Dim _isDeleted As Boolean = False

    Public ReadOnly Property IsDeleted() As Boolean
        Get
            Return _isDeleted
        End Get
    End Property

    Dim _isDirty As Boolean = False

    Public ReadOnly Property IsDirty() As Boolean
        Get
            Return _isDirty
        End Get
    End Property

    ''' <summary>
    ''' Starts True for constructed items; Fetch and Save set it False.
    ''' </summary>
    Dim _isNew As Boolean = True

    Public ReadOnly Property IsNew() As Boolean
        Get
            Return _isNew
        End Get
    End Property

    ''' <summary>
    ''' Releases the connection manager left open by the last Insert, Update or Delete.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        If DataConnectionManager IsNot Nothing Then
            DataConnectionManager.Dispose()
        End If
    End Sub

    Public Overridable Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If DataConnectionManager IsNot Nothing Then
                DataConnectionManager.Dispose()
                DataConnectionManager = Nothing
            End If
        End If
    End Sub

#End Region

#Region " Factory Methods "

    ''' <summary>
    ''' Private so that items come only from Load or the Friend constructor.
    ''' </summary>
    Private Sub New()
        ' require use of factory method 
    End Sub

    Friend Shared Function Load(ByVal dr As OleDbDataReader) As FMIPSegmentNeedItem
        Return New FMIPSegmentNeedItem(dr)
    End Function

    Private Sub New(ByVal dr As OleDbDataReader)
        ' require use of factory method
        Fetch(dr)
    End Sub


    ''' <summary>
    ''' reskey needs at least four characters: "AB12XY" gives region "AB" and agency "12", while a
    ''' shorter code throws ArgumentOutOfRangeException from Substring.
    ''' </summary>
    Friend Sub New(ByVal reskey As String, ByVal forestclass As String, ByVal segment As FMIPSegmentType)
        _Id = Guid.NewGuid
        _resKey = reskey
        _agencyKey = reskey.Substring(2, 2)
        _regionCode = reskey.Substring(0, 2)
        _forestClass = forestclass
        _fmipSegment = segment
        _isDirty = True
        _isNew = True
    End Sub

#End Region

#Region " Data Access "


    ''' <summary>
    ''' A new item that was also removed matches no branch and never reaches the database. In every
    ''' case the flags are cleared afterwards, so the item is treated as existing and clean from
    ''' then on.
    ''' </summary>
    Friend Sub Save()
        If IsDeleted AndAlso Not IsNew Then
            Delete()
        ElseIf IsNew AndAlso Not IsDeleted Then
            Insert()
        ElseIf Not IsNew AndAlso IsDirty Then
            Update()
        End If
        _isDirty = False
        _isNew = False
    End Sub

    ''' <summary>
    ''' Nothing is deleted here; the row is removed at the next Save if the item was already stored.
    ''' </summary>
    Friend Sub Remove()
        _isDeleted = True
    End Sub

    ''' <summary>
    ''' The reader must already be positioned on a row with these columns; AgencyKey and RegionCode
    ''' are not filled here.
    ''' </summary>
    Private Sub Fetch(ByVal dr As OleDbDataReader)

        _Id = dr.GetGuid(dr.GetOrdinal("FMIPFundingNeedRecordID"))
        _resKey = dr.GetString(dr.GetOrdinal("ReservationCode"))
        _forestClass = dr.GetString(dr.GetOrdinal("ForestClass"))
        _fmipSegment = GetFMIPStatusTypeForString(dr.GetString(dr.GetOrdinal("StatusCategory")))
        ' NULL year or amount columns keep the field defaults of zero.
        If Not dr.IsDBNull(dr.GetOrdinal("StatusNeedYear")) Then
            _needYear = dr.GetInt16(dr.GetOrdinal("StatusNeedYear"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("StatusNeedAvail")) Then
            _availableFunds = dr.GetFloat(dr.GetOrdinal("StatusNeedAvail"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("StatusNeedUnavail")) Then
            _neededFunds = dr.GetFloat(dr.GetOrdinal("StatusNeedUnavail"))
        End If

        _isDirty = False
        _isNew = False
    End Sub

    ''' <summary>
    ''' Reverses GetFMIPStatusStringForType. An unmatched string reaches End Function, which returns
    ''' the enum's zero value.
    ''' </summary>
    Private Function GetFMIPStatusTypeForString(typestring As String) As FMIPSegmentType

        Select Case typestring
            Case "Rem_Sen"
                Return FMIPSegmentType.RemoteSensing
            Case "For_Map"
                Return FMIPSegmentType.ForestMapping
            Case "Fld_Inv"
                Return FMIPSegmentType.FieldInventory
            Case "Inv_Anl"
                Return FMIPSegmentType.InventoryAnalysis
            Case "For_His"
                Return FMIPSegmentType.ForestHistory
            Case "Int_Res"
                Return FMIPSegmentType.IRMP
            Case "Mgt_Pln"
                Return FMIPSegmentType.ManagementPlanning
            Case "Env_Asm"
                Return FMIPSegmentType.EnvironmentalAssessment
        End Select

    End Function

    Private Sub Insert()

        ' The INSERT takes its values from a FROM-less SELECT of the declared parameters, giving
        ' one row. OleDb binds parameters by position, so the ID is added here first and
        ' DoInsertUpdate adds the other seven in declaration order.
        Dim sqlstm As String = "PARAMETERS FMIPFundingNeedRecordID Guid, ReservationCode Text ( 255 ), ForestClass Text ( 255 ), FiscalYear Short, StatusCategory Text ( 255 ), StatusNeedYear Short, StatusNeedAvail IEEESingle, StatusNeedUnavail IEEESingle; INSERT INTO FMIP_FundingNeeds ( FMIPFundingNeedRecordID, ReservationCode, ForestClass, FiscalYear, StatusCategory, StatusNeedYear, StatusNeedAvail, StatusNeedUnavail ) SELECT [FMIPFundingNeedRecordID], [ReservationCode], [ForestClass], [FiscalYear], [StatusCategory], [StatusNeedYear], [StatusNeedAvail], [StatusNeedUnavail]"

        Dim recordKey As Guid = _Id

        AcquireConnectionManager()

        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand
            cm.CommandText = sqlstm
            cm.Parameters.AddWithValue("FMIPFundingNeedRecordID", recordKey)
            DoInsertUpdate(cm)
        End Using

    End Sub

    Private Sub Update()
        ' The ID is declared first but used last in WHERE. Binding follows the PARAMETERS order,
        ' so adding it first is still correct.
        Dim sqlstm As String = "PARAMETERS FMIPFundingNeedRecordID Guid, ReservationCode Text ( 255 ), ForestClass Text ( 255 ), FiscalYear Short, StatusCategory Text ( 255 ), StatusNeedYear Short, StatusNeedAvail IEEESingle, StatusNeedUnavail IEEESingle;UPDATE FMIP_FundingNeeds SET FMIP_FundingNeeds.ReservationCode = [ReservationCode], FMIP_FundingNeeds.ForestClass = [ForestClass], FMIP_FundingNeeds.FiscalYear = [FiscalYear], FMIP_FundingNeeds.StatusCategory = [StatusCategory], FMIP_FundingNeeds.StatusNeedYear = [StatusNeedYear], FMIP_FundingNeeds.StatusNeedAvail = [StatusNeedAvail], FMIP_FundingNeeds.StatusNeedUnavail = [StatusNeedUnavail] WHERE FMIP_FundingNeeds.FMIPFundingNeedRecordID = [FMIPFundingNeedRecordID]"

        AcquireConnectionManager()

        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand
            cm.CommandText = sqlstm
            cm.Parameters.AddWithValue("FMIPFundingNeedRecordID", _Id)
            DoInsertUpdate(cm)
        End Using
    End Sub

    ''' <summary>
    ''' Shared by Insert and Update; the caller must already have added the record ID so these seven
    ''' values line up with the rest of the PARAMETERS list.
    ''' </summary>
    Private Sub DoInsertUpdate(ByVal cm As OleDbCommand)

        cm.CommandType = CommandType.Text

        With cm

            .Parameters.AddWithValue("ReservationCode", ResKey)

            .Parameters.AddWithValue("ForestClass", ForestClass)

            .Parameters.AddWithValue("FiscalYear", CurrentPlanYear)

            ' Stores the text code rather than the enum number, so Fetch can map it back.
            .Parameters.AddWithValue("StatusCategory", GetFMIPStatusStringForType(_fmipSegment))

            .Parameters.AddWithValue("StatusNeedYear", NeedYear)

            .Parameters.AddWithValue("StatusNeedAvail", AvailableFunds)

            .Parameters.AddWithValue("StatusNeedUnavail", NeededFunds)

            .ExecuteNonQuery()

        End With


    End Sub

    Private Sub Delete()
        Dim sqlstm As String = "PARAMETERS [FMIPFundingNeedRecordID] Guid;DELETE(FMIP_FundingNeeds.FMIPFundingNeedRecordID) FROM(FMIP_FundingNeeds)WHERE(((FMIP_FundingNeeds.FMIPFundingNeedRecordID) = [FMIPFundingNeedRecordID]))"

        AcquireConnectionManager()

        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand
            cm.CommandText = sqlstm
            ' The name differs from the declared parameter, but OleDb matches by position and this
            ' is the only value, so it binds to [FMIPFundingNeedRecordID].
            cm.Parameters.AddWithValue("Status_Record_Number", _Id)
            cm.ExecuteNonQuery()
        End Using

    End Sub


    ''' <summary>
    ''' The previous manager is disposed before a new one is requested, so at most one is held at a
    ''' time.
    ''' </summary>
    Private Sub AcquireConnectionManager()
        If DataConnectionManager IsNot Nothing Then
            DataConnectionManager.Dispose()
        End If
        DataConnectionManager = Data.ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
    End Sub

    ''' <summary>
    ''' The array is indexed by the enum's numeric value, so its order must follow FMIPSegmentType's
    ''' values and mirror GetFMIPStatusTypeForString. A value outside 0 to 7 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Function GetFMIPStatusStringForType(ByVal index As FMIPSegmentType) As String

        Dim result() As String = {"Rem_Sen", "For_Map", "Fld_Inv", "Inv_Anl", "For_His", "Int_Res", "Mgt_Pln", "Env_Asm"}

        Return result(index)

    End Function

#End Region

End Class
