''' <summary>
''' Holds one timber-sale annual report row in memory and keeps it in step with the TS_AnnualReport
''' table through an OleDb connection. An item comes from Load, which fills its fields from a data
''' reader, or from the Friend constructor, which gives it a new Guid, a region code and a fiscal
''' year. Property setters raise the dirty flag only when a value actually changes, and Remove only
''' raises the deleted flag. Save reads the new, deleted and dirty flags and runs Delete, Insert or
''' Update, then clears the dirty and new flags. CurrentDBConnection must be set before Save reaches
''' the database.
''' </summary>
Public Class TSAnnualReportItem
    Implements IFDAnnualReportItem

#Region " Business Methods "

    ''' <summary>
    ''' Each of Insert, Update and Delete assigns this field and disposes it at the end of its Using
    ''' block, so it holds no live connection between saves.
    ''' </summary>
    Private DataConnectionManager As Csla.Data.ConnectionManager(Of OleDb.OleDbConnection)
    ''' <summary>
    ''' Passed as a connection string to GetManager by every database write. Neither Fetch nor the
    ''' constructors set it, so the caller must assign it before calling Save.
    ''' </summary>
    Private _CurrentDBConnection As String
    Public Property CurrentDBConnection() As String
        Get
            Return (_CurrentDBConnection)
        End Get
        Set(ByVal value As String)
            _CurrentDBConnection = value
        End Set
    End Property

    ''' <summary>
    ''' The TSAnnualReportID key. It comes from the reader or from Guid.NewGuid and is bound as the
    ''' first parameter of every insert, update and delete.
    ''' </summary>
    Private _Id As System.Guid
    Public ReadOnly Property ItemID() As System.Guid Implements IFDAnnualReportItem.ItemID
        Get
            Return (_Id)
        End Get
    End Property

    ''' <summary>
    ''' Fetch does not read this value and no SQL statement writes it, so it lives only in memory.
    ''' </summary>
    Private _ReservationID As System.Guid
    Public Property ReservationID() As System.Guid
        Get
            Return (_ReservationID)
        End Get
        Set(ByVal value As System.Guid)
            ' The dirty flag is raised only on a real change. Assigning the current value again
            ' keeps an unchanged loaded item out of Save's update branch.
            If Not _ReservationID.Equals(value) Then
                _ReservationID = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _ReservationCode As String = String.Empty
    Public Property ReservationCode() As String
        Get
            Return (_ReservationCode)
        End Get
        Set(ByVal value As String)
            ' Nothing becomes an empty string, so Equals never runs on a null and the field never
            ' holds Nothing. For example, assigning Nothing when the field is "" leaves the item
            ' clean.
            If value Is Nothing Then value = String.Empty
            If Not _ReservationCode.Equals(value) Then
                _ReservationCode = value
                _isDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Set only by the creating constructor or by Fetch. It is not among the columns that Insert or
    ''' Update write.
    ''' </summary>
    Private _regionCode As String = String.Empty
    Public ReadOnly Property RegionCode() As String
        Get
            Return (_regionCode)
        End Get
    End Property

    ''' <summary>
    ''' Loaded from the forestName column, but Insert and Update do not write it, so changes made
    ''' here are not stored by Save.
    ''' </summary>
    Private _forestName As String = String.Empty
    Public Property ForestName() As String Implements IFDAnnualReportItem.ForestName
        Get
            Return (_forestName)
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            If Not _forestName.Equals(value) Then
                _forestName = value
                _isDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Kept as Short to match GetInt16 in Fetch and the Short parameter declared in the SQL.
    ''' </summary>
    Private _fiscalYear As Short = 0
    Public Property FiscalYear() As Short
        Get
            Return (_fiscalYear)
        End Get
        Set(ByVal value As Short)
            If Not _fiscalYear.Equals(value) Then
                _fiscalYear = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _TotalAvailableMBM As Double = 0.0
    Public Property TotalAvailableMBM() As Double
        Get
            Return (_TotalAvailableMBM)
        End Get
        Set(ByVal value As Double)
            ' Double.Equals compares exact values, so any difference at all, even 1.0 against
            ' 1.0000001, counts as a change and marks the item dirty.
            If Not _TotalAvailableMBM.Equals(value) Then
                _TotalAvailableMBM = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _TotalAvailableCDS As Double = 0.0
    Public Property TotalAvailableCDS() As Double
        Get
            Return (_TotalAvailableCDS)
        End Get
        Set(ByVal value As Double)
            If Not _TotalAvailableCDS.Equals(value) Then
                _TotalAvailableCDS = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _GrossTimberVolumeHarvested_MBM As Double = 0.0
    Public Property GrossTimberVolumeHarvested_MBM() As Double
        Get
            Return (_GrossTimberVolumeHarvested_MBM)
        End Get
        Set(ByVal value As Double)
            If Not _GrossTimberVolumeHarvested_MBM.Equals(value) Then
                _GrossTimberVolumeHarvested_MBM = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _TimberValueHarvested As Double = 0.0
    Public Property TimberValueHarvested() As Double
        Get
            Return (_TimberValueHarvested)
        End Get
        Set(ByVal value As Double)
            ' Reads through the getter, which returns the same field, so this behaves like the
            ' direct field comparison in the other setters.
            If Not Me.TimberValueHarvested.Equals(value) Then
                _TimberValueHarvested = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _TimberAcresHarvested As Double = 0.0
    Public Property TimberAcresHarvested() As Double
        Get
            Return (_TimberAcresHarvested)
        End Get
        Set(ByVal value As Double)
            If Not Me.TimberAcresHarvested.Equals(value) Then
                _TimberAcresHarvested = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _NetTimberVolumeOffered_MBM As Double = 0.0
    Public Property NetTimberVolumeOffered_MBM() As Double
        Get
            Return (_NetTimberVolumeOffered_MBM)
        End Get
        Set(ByVal value As Double)
            If Not _NetTimberVolumeOffered_MBM.Equals(value) Then
                _NetTimberVolumeOffered_MBM = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _NetTimberVolumeSold_MBM As Double = 0.0
    Public Property NetTimberVolumeSold_MBM() As Double
        Get
            Return (_NetTimberVolumeSold_MBM)
        End Get
        Set(ByVal value As Double)
            If Not _NetTimberVolumeSold_MBM.Equals(value) Then
                _NetTimberVolumeSold_MBM = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _NonTimberValueHarvested_NotMBM As Double = 0.0
    Public Property NonTimberValueHarvested_NotMBM() As Double
        Get
            Return (_NonTimberValueHarvested_NotMBM)
        End Get
        Set(ByVal value As Double)
            If Not _NonTimberValueHarvested_NotMBM.Equals(value) Then
                _NonTimberValueHarvested_NotMBM = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _VolumeCutInTrespass_MBM As Double = 0.0
    Public Property VolumeCutInTrespass_MBM() As Double
        Get
            Return (_VolumeCutInTrespass_MBM)
        End Get
        Set(ByVal value As Double)
            If Not _VolumeCutInTrespass_MBM.Equals(value) Then
                _VolumeCutInTrespass_MBM = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _ValueCutInTrespass As Double = 0.0
    Public Property ValueCutInTrespass() As Double
        Get
            Return (_ValueCutInTrespass)
        End Get
        Set(ByVal value As Double)
            If Not _ValueCutInTrespass.Equals(value) Then
                _ValueCutInTrespass = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _VolumeFreeUsePermits_MBM As Double = 0.0
    Public Property VolumeFreeUsePermits_MBM() As Double
        Get
            Return (_VolumeFreeUsePermits_MBM)
        End Get
        Set(ByVal value As Double)
            If Not _VolumeFreeUsePermits_MBM.Equals(value) Then
                _VolumeFreeUsePermits_MBM = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _ValueFreeUsePermits As Double = 0.0
    Public Property ValueFreeUsePermits() As Double
        Get
            Return (_ValueFreeUsePermits)
        End Get
        Set(ByVal value As Double)
            If Not _ValueFreeUsePermits.Equals(value) Then
                _ValueFreeUsePermits = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _Comments As String = String.Empty
    Public Property Comments() As String
        Get
            Return (_Comments)
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            ' The incoming text is compared with the stored text, which has already had its quotes
            ' replaced.
            If Not Me.Comments.Equals(value) Then
                _Comments = value
                ' Double and single quotes each become a space, so the input He said "ok" is
                ' stored as He said  ok with a space where each quote was.
                _Comments = _Comments.Replace("""", " ")
                _Comments = _Comments.Replace("'", " ")
                _isDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Starts at 3 and nothing in this class changes it. It is exposed only through the interface.
    ''' </summary>
    Private _itemType As Integer = 3
    Public ReadOnly Property ItemType() As Integer Implements IFDAnnualReportItem.ItemType
        Get
            Return _itemType
        End Get
    End Property

    ''' <summary>
    ''' Set only by Remove. Save never clears it.
    ''' </summary>
    Private _isDeleted As Boolean = False
    Public ReadOnly Property IsDeleted() As Boolean Implements IFDAnnualReportItem.IsDeleted
        Get
            Return _isDeleted
        End Get
    End Property

    ''' <summary>
    ''' Raised by the setters and by the creating constructor. Cleared by Fetch and at the end of
    ''' Save.
    ''' </summary>
    Private _isDirty As Boolean = False
    Public ReadOnly Property IsDirty() As Boolean Implements IFDAnnualReportItem.IsDirty
        Get
            Return _isDirty
        End Get
    End Property

    ''' <summary>
    ''' Starts as True, so an item counts as new until Fetch or Save clears the flag.
    ''' </summary>
    Private _isNew As Boolean = True
    Public ReadOnly Property IsNew() As Boolean Implements IFDAnnualReportItem.IsNew
        Get
            Return _isNew
        End Get
    End Property

#End Region

#Region " Construction "
    ''' <summary>
    ''' Private, so outside code must build items through Load or the Friend constructor.
    ''' </summary>
    Private Sub New()
        ' require use of factory method 
    End Sub

    ''' <summary>
    ''' The reader must already be positioned on a row. Fetch reads the current row's columns and
    ''' does not advance the reader.
    ''' </summary>
    Friend Shared Function Load(ByVal dr As OleDb.OleDbDataReader) As TSAnnualReportItem
        Return New TSAnnualReportItem(dr)
    End Function

    Private Sub New(ByVal dr As OleDb.OleDbDataReader)
        Fetch(dr)
    End Sub

    ''' <summary>
    ''' A new item starts both new and dirty, so the next Save takes the insert branch. Fields not
    ''' set here keep their defaults: empty strings and zeros.
    ''' </summary>
    Friend Sub New(ByVal regioncode As String, ByVal reportingyear As Short)
        ' create a new annual report item
        _Id = System.Guid.NewGuid
        _regionCode = regioncode
        _fiscalYear = reportingyear
        _fiscalYear = reportingyear
        _isDirty = True
        _isNew = True
    End Sub

#End Region

#Region " Save and Remove "

    Friend Sub Save()
        ' Branches are checked in order. A loaded item that was removed is deleted, and a new item
        ' that was not removed is inserted. A loaded item that was changed is updated. A new item
        ' that was removed before any save matches no branch, so nothing reaches the database. A
        ' clean loaded item also matches none.
        If Me.IsDeleted AndAlso Not Me.IsNew Then
            ' delete an existing item
            Delete()
        ElseIf Me.IsNew AndAlso Not Me.IsDeleted Then
            ' insert a new item
            Insert()
        ElseIf Not Me.IsNew AndAlso Me.IsDirty Then
            ' update an existing item
            Update()
        End If

        ' save is complete so item is no longer dirty or new
        _isDirty = False
        ' Reached only after the chosen branch returns. An exception from Insert, Update or Delete
        ' skips this reset, so the flags stay as they were and a later Save retries the same
        ' branch.
        _isNew = False
    End Sub

    ''' <summary>
    ''' Explicit interface implementation that forwards to the Friend Save, so interface callers and
    ''' assembly callers follow the same logic.
    ''' </summary>
    Private Sub IFDAnnualReportItem_Save() Implements IFDAnnualReportItem.Save
        Me.Save()
    End Sub

    ''' <summary>
    ''' Removing a loaded item has no effect on the database until Save runs Delete.
    ''' </summary>
    Friend Sub Remove()
        ' only set IsDeleted. Save() deletes the item from the database
        _isDeleted = True
    End Sub

    Private Sub IFDAnnualReportItem_Remove() Implements IFDAnnualReportItem.Remove
        Me.Remove()
    End Sub

#End Region

#Region " Data Access Methods "

    ''' <summary>
    ''' Each column is read only when it is not DBNull, so a null column keeps the field's default.
    ''' GetOrdinal throws when a column is missing, so the reader must supply every column named
    ''' below.
    ''' </summary>
    Private Sub Fetch(ByVal dr As OleDb.OleDbDataReader)
        ' A null key leaves _Id as Guid.Empty. Later updates and deletes would then target that
        ' key.
        If Not dr.IsDBNull(dr.GetOrdinal("TSAnnualReportID")) Then
            _Id = dr.GetGuid(dr.GetOrdinal("TSAnnualReportID"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("ReservationCode")) Then
            _ReservationCode = dr.GetString(dr.GetOrdinal("ReservationCode"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("RegionCode")) Then
            _regionCode = dr.GetString(dr.GetOrdinal("RegionCode"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("FiscalYear")) Then
            ' GetInt16 requires the column to arrive as a 16-bit integer. Any other type throws an
            ' invalid cast.
            _fiscalYear = dr.GetInt16(dr.GetOrdinal("FiscalYear"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("forestName")) Then
            _forestName = dr.GetString(dr.GetOrdinal("forestName"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("GrossTimberVolumeHarvested_MBM")) Then
            _GrossTimberVolumeHarvested_MBM = dr.GetDouble(dr.GetOrdinal("GrossTimberVolumeHarvested_MBM"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("TimberValueHarvested")) Then
            _TimberValueHarvested = dr.GetDouble(dr.GetOrdinal("TimberValueHarvested"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("TimberAcresHarvested")) Then
            _TimberAcresHarvested = dr.GetDouble(dr.GetOrdinal("TimberAcresHarvested"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("NetTimberVolumeOffered_MBM")) Then
            _NetTimberVolumeOffered_MBM = dr.GetDouble(dr.GetOrdinal("NetTimberVolumeOffered_MBM"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("NetTimberVolumeSold_MBM")) Then
            _NetTimberVolumeSold_MBM = dr.GetDouble(dr.GetOrdinal("NetTimberVolumeSold_MBM"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("NonTimberValueHarvested_NotMBM")) Then
            _NonTimberValueHarvested_NotMBM = dr.GetDouble(dr.GetOrdinal("NonTimberValueHarvested_NotMBM"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("VolumeCutInTrespass_MBM")) Then
            _VolumeCutInTrespass_MBM = dr.GetDouble(dr.GetOrdinal("VolumeCutInTrespass_MBM"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("ValueCutInTrespass")) Then
            _ValueCutInTrespass = dr.GetDouble(dr.GetOrdinal("ValueCutInTrespass"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("VolumeFreeUsePermits_MBM")) Then
            _VolumeFreeUsePermits_MBM = dr.GetDouble(dr.GetOrdinal("VolumeFreeUsePermits_MBM"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("ValueFreeUsePermits")) Then
            _ValueFreeUsePermits = dr.GetDouble(dr.GetOrdinal("ValueFreeUsePermits"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("Comments")) Then
            ' Assigned directly rather than through the property, so stored comments keep any
            ' quote characters they contain.
            _Comments = dr.GetString(dr.GetOrdinal("Comments"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("TotalAvailableMBM")) Then
            _TotalAvailableMBM = dr.GetDouble(dr.GetOrdinal("TotalAvailableMBM"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("TotalAvailableCDS")) Then
            _TotalAvailableCDS = dr.GetDouble(dr.GetOrdinal("TotalAvailableCDS"))
        End If
        ' The fields were set directly, so no setter raised the dirty flag. Clearing _isNew marks
        ' the row as existing; without that, Save would insert it a second time.
        _isDirty = False
        _isNew = False
    End Sub

    Private Sub Insert()
        Dim sqlInsert As String
        ' An Access query that declares typed parameters and then inserts one row by selecting
        ' those parameters. It writes these columns and nothing else, so RegionCode and ForestName
        ' are not stored.
        sqlInsert = "PARAMETERS         TSAnnualReportID Guid, " & _
                        "        ReservationCode Text ( 255 ), " & _
                        "        FiscalYear Short, " & _
                        "        TotalAvailableMBM IEEEDouble, " & _
                        "        TotalAvailableCDS IEEEDouble, " & _
                        "        NetTimberVolumeOffered_MBM IEEEDouble, " & _
                        "        NetTimberVolumeSold_MBM IEEEDouble, " & _
                        "        GrossTimberVolumeHarvested_MBM IEEEDouble, " & _
                        "        TimberValueHarvested IEEEDouble, " & _
                        "        TimberAcresHarvested IEEEDouble, " & _
                        "        NonTimberValueHarvested_NotMBM IEEEDouble, " & _
                        "        VolumeCutInTrespass_MBM IEEEDouble, " & _
                        "        ValueCutInTrespass IEEEDouble, " & _
                        "        VolumeFreeUsePermits_MBM IEEEDouble, " & _
                        "        ValueFreeUsePermits IEEEDouble, " & _
                        "        Comments LongText; " & _
                        "INSERT INTO TS_AnnualReport ( " & _
                        "        TSAnnualReportID, " & _
                        "        ReservationCode, " & _
                        "        FiscalYear, " & _
                        "        TotalAvailableMBM, " & _
                        "        TotalAvailableCDS, " & _
                        "        NetTimberVolumeOffered_MBM, " & _
                        "        NetTimberVolumeSold_MBM, " & _
                        "        GrossTimberVolumeHarvested_MBM, " & _
                        "        TimberValueHarvested, " & _
                        "        TimberAcresHarvested, " & _
                        "        NonTimberValueHarvested_NotMBM, " & _
                        "        VolumeCutInTrespass_MBM, " & _
                        "        ValueCutInTrespass, " & _
                        "        VolumeFreeUsePermits_MBM, " & _
                        "        ValueFreeUsePermits, " & _
                        "        Comments ) " & _
                        "SELECT        [TSAnnualReportID]," & _
                        "        [ReservationCode]," & _
                        "        [FiscalYear]," & _
                        "        [TotalAvailableMBM]," & _
                        "        [TotalAvailableCDS]," & _
                        "        [NetTimberVolumeOffered_MBM]," & _
                        "        [NetTimberVolumeSold_MBM]," & _
                        "        [GrossTimberVolumeHarvested_MBM]," & _
                        "        [TimberValueHarvested]," & _
                        "        [TimberAcresHarvested]," & _
                        "        [NonTimberValueHarvested_NotMBM]," & _
                        "        [VolumeCutInTrespass_MBM]," & _
                        "        [ValueCutInTrespass]," & _
                        "        [VolumeFreeUsePermits_MBM]," & _
                        "        [ValueFreeUsePermits]," & _
                        "        [Comments] "

        ' Passing False makes CSLA treat the first argument as the connection string itself, not
        ' as the name of a configured database.
        DataConnectionManager = Csla.Data.ConnectionManager(Of OleDb.OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
            Using cm As OleDb.OleDbCommand = DataConnectionManager.Connection.CreateCommand
                cm.CommandText = sqlInsert
                ' OleDb binds parameters by position, not by name. The key must go first to match
                ' the PARAMETERS list, and DoInsertUpdate then adds the rest in declared order.
                cm.Parameters.AddWithValue("TSAnnualReportID", _Id)
                DoInsertUpdate(cm)
            End Using
        End Using
    End Sub

    Private Sub Update()
        Dim sqlUpdate As String
        ' Sets every written column, including the key to its own value, on the row whose key
        ' matches. The key is declared once, and that single declared parameter serves both the
        ' SET and the WHERE clause.
        sqlUpdate = "PARAMETERS " & _
                        " TSAnnualReportID Guid, " & _
                        "  ReservationCode Text ( 255 ), " & _
                        " FiscalYear Short, " & _
                        " TotalAvailableMBM IEEEDouble, " & _
                        " TotalAvailableCDS IEEEDouble, " & _
                        " NetTimberVolumeOffered_MBM IEEEDouble,  " & _
                        " NetTimberVolumeSold_MBM IEEEDouble, " & _
                        " GrossTimberVolumeHarvested_MBM IEEEDouble,  " & _
                        " TimberValueHarvested IEEEDouble,  " & _
                        " TimberAcresHarvested IEEEDouble, " & _
                        " NonTimberValueHarvested_NotMBM IEEEDouble,  " & _
                        " VolumeCutInTrespass_MBM IEEEDouble, " & _
                        " ValueCutInTrespass IEEEDouble,  " & _
                        " VolumeFreeUsePermits_MBM IEEEDouble,  " & _
                        " ValueFreeUsePermits IEEEDouble, " & _
                        " Comments LongText; " & _
                        " UPDATE TS_AnnualReport SET " & _
                        " TS_AnnualReport.TSAnnualReportID = [TSAnnualReportID],  " & _
                        " TS_AnnualReport.ReservationCode = [ReservationCode],  " & _
                        " TS_AnnualReport.FiscalYear = [FiscalYear],  " & _
                        " TS_AnnualReport.TotalAvailableMBM = [TotalAvailableMBM],  " & _
                        " TS_AnnualReport.TotalAvailableCDS = [TotalAvailableCDS],  " & _
                        " TS_AnnualReport.NetTimberVolumeOffered_MBM = [NetTimberVolumeOffered_MBM],  " & _
                        " TS_AnnualReport.NetTimberVolumeSold_MBM = [NetTimberVolumeSold_MBM],  " & _
                        " TS_AnnualReport.GrossTimberVolumeHarvested_MBM = [GrossTimberVolumeHarvested_MBM],  " & _
                        " TS_AnnualReport.TimberValueHarvested = [TimberValueHarvested],  " & _
                        " TS_AnnualReport.TimberAcresHarvested = [TimberAcresHarvested],  " & _
                        " TS_AnnualReport.NonTimberValueHarvested_NotMBM = [NonTimberValueHarvested_NotMBM],  " & _
                        " TS_AnnualReport.VolumeCutInTrespass_MBM = [VolumeCutInTrespass_MBM],  " & _
                        " TS_AnnualReport.ValueCutInTrespass = [ValueCutInTrespass],  " & _
                        " TS_AnnualReport.VolumeFreeUsePermits_MBM = [VolumeFreeUsePermits_MBM],  " & _
                        " TS_AnnualReport.ValueFreeUsePermits = [ValueFreeUsePermits],  " & _
                        " TS_AnnualReport.Comments = [Comments] " & _
                        "WHERE (((TS_AnnualReport.TSAnnualReportID)=[TSAnnualReportID]));"

        DataConnectionManager = Csla.Data.ConnectionManager(Of OleDb.OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
            Using cm As OleDb.OleDbCommand = DataConnectionManager.Connection.CreateCommand
                cm.CommandText = sqlUpdate
                ' As in Insert, the key is added first because its position must match the first
                ' entry in the PARAMETERS list.
                cm.Parameters.AddWithValue("TSAnnualReportID", _Id)
                DoInsertUpdate(cm)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Shared by Insert and Update because both declare the same parameters after the key in the
    ''' same order. The AddWithValue calls below must keep that order: reordering them, or adding a
    ''' column to one statement only, would bind values to the wrong columns.
    ''' </summary>
    Private Sub DoInsertUpdate(ByVal cm As OleDb.OleDbCommand)

        cm.CommandType = CommandType.Text

        With cm
            ' An empty ReservationCode is sent as empty text, not as a database Null.
            .Parameters.AddWithValue("ReservationCode", Me.ReservationCode)
            .Parameters.AddWithValue("FiscalYear", Me.FiscalYear)
            .Parameters.AddWithValue("TotalAvailableMBM", Me.TotalAvailableMBM)
            .Parameters.AddWithValue("TotalAvailableCDS", Me.TotalAvailableCDS)
            .Parameters.AddWithValue("NetTimberVolumeOffered_MBM", Me.NetTimberVolumeOffered_MBM)
            .Parameters.AddWithValue("NetTimberVolumeSold_MBM", Me.NetTimberVolumeSold_MBM)
            .Parameters.AddWithValue("GrossTimberVolumeHarvested_MBM", Me.GrossTimberVolumeHarvested_MBM)
            .Parameters.AddWithValue("TimberValueHarvested", Me.TimberValueHarvested)
            .Parameters.AddWithValue("TimberAcresHarvested", Me.TimberAcresHarvested)
            .Parameters.AddWithValue("NonTimberValueHarvested_NotMBM", Me.NonTimberValueHarvested_NotMBM)
            .Parameters.AddWithValue("VolumeCutInTrespass_MBM", Me.VolumeCutInTrespass_MBM)
            .Parameters.AddWithValue("ValueCutInTrespass", Me.ValueCutInTrespass)
            .Parameters.AddWithValue("VolumeFreeUsePermits_MBM", Me.VolumeFreeUsePermits_MBM)
            .Parameters.AddWithValue("ValueFreeUsePermits", Me.ValueFreeUsePermits)
            .Parameters.AddWithValue("Comments", Me.Comments)
            ' The affected-row count is ignored, so an update that matches no row finishes without
            ' error.
            .ExecuteNonQuery()
        End With
    End Sub
 
    Private Sub Delete()
        ' Deletes by key alone. This path binds no value columns, so DoInsertUpdate is not used.
        Dim sqlDelete As String
        ' delete TS_AnnualReport
        sqlDelete = "PARAMETERS [TSAnnualReportID] Guid;" & _
                        "DELETE (TS_AnnualReport.TSAnnualReportID)" & _
                        "FROM  TS_AnnualReport WHERE TS_AnnualReport.TSAnnualReportID = [TSAnnualReportID]"

        ' Opens the connection the same way as Insert and Update, again treating
        ' CurrentDBConnection as a literal connection string.
        DataConnectionManager = Csla.Data.ConnectionManager(Of OleDb.OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
            Using cm As OleDb.OleDbCommand = DataConnectionManager.Connection.CreateCommand
                cm.CommandText = sqlDelete
                ' The only declared parameter, so this single positional value fills the key in
                ' the WHERE clause.
                cm.Parameters.AddWithValue("TSAnnualReportID", _Id)
                ' A key that matches no row deletes nothing and raises no error, and Save still
                ' clears the item's flags afterwards.
                cm.ExecuteNonQuery()
            End Using
        End Using

    End Sub

#End Region

End Class
