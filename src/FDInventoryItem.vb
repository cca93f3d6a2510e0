Imports System.Data.OleDb
Imports Csla.Data
Imports System.Text

''' <summary>
''' Holds one reforestation and CFSI acreage inventory row of an annual report. It tracks its own
''' new, dirty and deleted flags so that Save can choose to insert, update or delete the row in
''' FD_AnnualInventory over OleDb.
''' </summary>
Public Class FDInventoryItem
    Implements IFDAnnualReportItem

    ''' <summary>
    ''' Reassigned at the start of each Insert, Update and Delete, and disposed at the end of each,
    ''' so it holds a live manager only while one of those calls is running.
    ''' </summary>
    Private DataConnectionManager As Csla.Data.ConnectionManager(Of OleDbConnection)
    Private _CurrentDBConnection As String


#Region " Properties and Methods "
    ''' <summary>
    ''' Must be set before Save runs, because Insert, Update and Delete all pass this value to
    ''' ConnectionManager.GetManager with False. With False, the value is used as the connection
    ''' string itself rather than as the name of a configured one.
    ''' </summary>
    Public Property CurrentDBConnection() As String
        Get
            Return _CurrentDBConnection
        End Get
        Set(ByVal value As String)
            _CurrentDBConnection = value
        End Set
    End Property

    ''' <summary>
    ''' Set by the region/year constructor with Guid.NewGuid, or by Fetch from FDAnnualReportID. It
    ''' is the key used in the WHERE clause of Update and Delete.
    ''' </summary>
    Private _Id As Guid
    Public ReadOnly Property ItemID() As Guid Implements IFDAnnualReportItem.ItemID
        Get
            Return _Id
        End Get
    End Property

    Private _ReservationID As Guid
    Public Property ReservationID() As Guid
        Get
            Return _ReservationID
        End Get
        Set(ByVal value As Guid)
            ' Marks the item dirty only when the value actually changes. Assigning the current
            ' value again leaves IsDirty alone, so Save can skip the Update.
            If Not _ReservationID.Equals(value) Then
                _ReservationID = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _ReservationCode As String = String.Empty
    Public Property ReservationCode() As String
        Get
            Return _ReservationCode
        End Get
        Set(ByVal value As String)
            ' Nothing is turned into an empty string, so the stored value is never Nothing and the
            ' Equals call below cannot fail on a null field.
            If value Is Nothing Then value = String.Empty
            If Not _ReservationCode.Equals(value) Then
                _ReservationCode = value
                _isDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Set only by the region/year constructor. Fetch does not read a region column, so items
    ''' loaded from the database keep the empty default.
    ''' </summary>
    Private _regionCode As String = String.Empty
    Public ReadOnly Property RegionCode() As String
        Get
            Return _regionCode
        End Get
    End Property

    Private _forestName As String = String.Empty
    Public Property ForestName() As String Implements IFDAnnualReportItem.ForestName
        Get
            Return _forestName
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
    ''' Starts equal to the reporting year when the item is built with the region/year constructor.
    ''' It can then be changed independently, and it is the year that gets written to the database.
    ''' </summary>
    Private _fiscalYear As Int16 = 0
    Public Property FiscalYear() As Int16
        Get
            Return _fiscalYear
        End Get
        Set(ByVal value As Int16)
            If Not _fiscalYear.Equals(value) Then
                _fiscalYear = value
                _isDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Set only by the region/year constructor. Fetch does not assign it, so loaded items report 0.
    ''' </summary>
    Private _reportingYear As Int16 = 0
    Public ReadOnly Property ReportingYear() As Int16
        Get
            Return _reportingYear
        End Get
      
    End Property

    Private _BeginningReforestAcres As Double = 0
    Public Property BeginningReforestAcres() As Double
        Get
            Return _BeginningReforestAcres
        End Get
        Set(ByVal value As Double)
            ' The acreage setters all follow the same rule. Dirty is raised only on a real change,
            ' so writing back an unchanged figure, for example 12.5 over 12.5, does not by itself
            ' cause an Update.
            If Not _BeginningReforestAcres.Equals(value) Then
                _BeginningReforestAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _AccomplishedReforestAcres As Double = 0
    Public Property AccomplishedReforestAcres() As Double
        Get
            Return _AccomplishedReforestAcres
        End Get
        Set(ByVal value As Double)
            If Not _AccomplishedReforestAcres.Equals(value) Then
                _AccomplishedReforestAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _AdminReductionReforestAcres As Double = 0
    Public Property AdminReductionReforestAcres() As Double
        Get
            Return _AdminReductionReforestAcres
        End Get
        Set(ByVal value As Double)
            If Not _AdminReductionReforestAcres.Equals(value) Then
                _AdminReductionReforestAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _AccruedReforestAcres As Double = 0
    Public Property AccruedReforestAcres() As Double
        Get
            Return _AccruedReforestAcres
        End Get
        Set(ByVal value As Double)
            If Not _AccruedReforestAcres.Equals(value) Then
                _AccruedReforestAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _EndingReforestAcres As Double = 0
    Public Property EndingReforestAcres() As Double
        Get
            Return _EndingReforestAcres
        End Get
        Set(ByVal value As Double)
            If Not _EndingReforestAcres.Equals(value) Then
                _EndingReforestAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _BeginningCFSIAcres As Double = 0
    Public Property BeginningCFSIAcres() As Double
        Get
            Return _BeginningCFSIAcres
        End Get
        Set(ByVal value As Double)
            If Not _BeginningCFSIAcres.Equals(value) Then
                _BeginningCFSIAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _AccomplishedCFSIAcres As Double = 0
    Public Property AccomplishedCFSIAcres() As Double
        Get
            Return _AccomplishedCFSIAcres
        End Get
        Set(ByVal value As Double)
            If Not _AccomplishedCFSIAcres.Equals(value) Then
                _AccomplishedCFSIAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _AdminReductionCFSIAcres As Double = 0
    Public Property AdminReductionCFSIAcres() As Double
        Get
            Return _AdminReductionCFSIAcres
        End Get
        Set(ByVal value As Double)
            If Not _AdminReductionCFSIAcres.Equals(value) Then
                _AdminReductionCFSIAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _AccruedCFSIAcres As Double = 0
    Public Property AccruedCFSIAcres() As Double
        Get
            Return _AccruedCFSIAcres
        End Get
        Set(ByVal value As Double)
            If Not _AccruedCFSIAcres.Equals(value) Then
                _AccruedCFSIAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _EndingCFSIAcres As Double = 0
    Public Property EndingCFSIAcres() As Double
        Get
            Return _EndingCFSIAcres
        End Get
        Set(ByVal value As Double)
            If Not _EndingCFSIAcres.Equals(value) Then
                _EndingCFSIAcres = value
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
            If value Is Nothing Then value = String.Empty
            ' The comparison is against the stored, already stripped text. The quote characters
            ' are removed only after the change is detected.
            If Not Comments.Equals(value) Then
                _Comments = value
                ' Both double quotes and apostrophes are removed before storing. For example, It's
                ' "done" is stored as Its done.
                _Comments = _Comments.Replace("""", "")
                _Comments = _Comments.Replace("'", "")
                _isDirty = True
            End If
        End Set
    End Property

    'Item Types
    '1. Inventory
    '2. Activities
    '3. Special Designations
    '4. Annual Planning
    Private _itemType As Integer = 1
    ''' <summary>
    ''' Stays 1 for every instance, because nothing in the class assigns _itemType after
    ''' initialisation.
    ''' </summary>
    Public ReadOnly Property ItemType() As Integer Implements IFDAnnualReportItem.ItemType
        Get
            Return _itemType
        End Get
       
    End Property

    Private _isDeleted As Boolean = False
    Public ReadOnly Property IsDeleted() As Boolean Implements IFDAnnualReportItem.IsDeleted
        Get
            Return _isDeleted
        End Get
    End Property

    ''' <summary>
    ''' Raised by any changing setter and by the region/year constructor. Cleared by Fetch and at
    ''' the end of every Save.
    ''' </summary>
    Private _isDirty As Boolean = False
    Public ReadOnly Property IsDirty() As Boolean Implements IFDAnnualReportItem.IsDirty
        Get
            Return _isDirty
        End Get
    End Property
    ''' <summary>
    ''' Defaults to True so a freshly constructed object is treated as unsaved. Fetch clears it for
    ''' rows read from the database.
    ''' </summary>
    Private _isNew As Boolean = True
    Public ReadOnly Property IsNew() As Boolean Implements IFDAnnualReportItem.IsNew
        Get
            Return _isNew
        End Get
    End Property


#End Region


#Region " Constructors "
    ' If the item is new we assign it a new guid as its own ID. This is not
    ' stored in the database until the item is inserted to the database
    Private Sub New()
        ' do nothing
    End Sub

    ''' <summary>
    ''' Factory for rows already in the database. The reader must be positioned on a row that has
    ''' every column Fetch asks for by name.
    ''' </summary>
    Friend Shared Function Load(ByVal dr As OleDbDataReader) As FDInventoryItem
        Return New FDInventoryItem(dr)
    End Function

    ' when existing record we fetch data by creating new object
    Private Sub New(ByVal dr As OleDbDataReader)
        Fetch(dr)
    End Sub

    ''' <summary>
    ''' Builds an unsaved item with a fresh Guid. Both IsNew and IsDirty are set, so the first Save
    ''' takes the Insert branch.
    ''' </summary>
    Friend Sub New(ByVal regioncode As String, ByVal reportingyear As Int16)
        _Id = Guid.NewGuid()
        _regionCode = regioncode
        _reportingYear = reportingyear
        _fiscalYear = reportingyear
        _isDirty = True
        _isNew = True

    End Sub

#End Region


#Region " Save Routines "

    ' Insert or Update or Delete we save item to database after object is created or
    ' loaded from database.
    Friend Sub Save() Implements IFDAnnualReportItem.Save

        ' Deleted and not new leads to Delete. New and not deleted leads to Insert. Existing and
        ' dirty leads to Update. A new item that was also removed matches no branch, so nothing
        ' reaches the database. An existing item with no changes is also skipped.
        If Me.IsDeleted AndAlso Not Me.IsNew Then
            Delete()
        ElseIf Me.IsNew AndAlso Not Me.IsDeleted Then
            Insert()
        ElseIf Not Me.IsNew AndAlso Me.IsDirty Then
            Update()
        End If

        ' Reset after whichever branch ran, including the no-op ones, so a second Save on the same
        ' item does not repeat an Insert. The deleted flag is left set, so a later Save would take
        ' the Delete branch again.
        _isDirty = False
        _isNew = False

    End Sub


    Friend Sub Remove() Implements IFDAnnualReportItem.Remove

        ' Only marks the item; the row is removed when Save is called afterwards.
        _isDeleted = True

    End Sub

#End Region

#Region " Load Routines "

    ' When Fetching item from the database we assign item loaded from
    ' the database to the class level variables
    Private Sub Fetch(ByVal dr As OleDbDataReader)


        ' Each column is read only when it is not DBNull. A null column leaves the field at its
        ' default, which is 0 for acreage and year and an empty string for text.
        If Not dr.IsDBNull(dr.GetOrdinal("FDAnnualReportID")) Then
            _Id = dr.GetGuid(dr.GetOrdinal("FDAnnualReportID"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("ReservationCode")) Then
            _ReservationCode = dr.GetString(dr.GetOrdinal("ReservationCode"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("ForestName")) Then
            _forestName = dr.GetString(dr.GetOrdinal("ForestName"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("FiscalYear")) Then
            _fiscalYear = dr.GetInt16(dr.GetOrdinal("FiscalYear"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("BeginningReforestAcres")) Then
            _BeginningReforestAcres = dr.GetDouble(dr.GetOrdinal("BeginningReforestAcres"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("AccomplishedReforestAcres")) Then
            _AccomplishedReforestAcres = dr.GetDouble(dr.GetOrdinal("AccomplishedReforestAcres"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("AdminReductionReforestAcres")) Then
            _AdminReductionReforestAcres = dr.GetDouble(dr.GetOrdinal("AdminReductionReforestAcres"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("AccruedReforestAcres")) Then
            _AccruedReforestAcres = dr.GetDouble(dr.GetOrdinal("AccruedReforestAcres"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("EndingReforestAcres")) Then
            _EndingReforestAcres = dr.GetDouble(dr.GetOrdinal("EndingReforestAcres"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("BeginningCFSIAcres")) Then
            _BeginningCFSIAcres = dr.GetDouble(dr.GetOrdinal("BeginningCFSIAcres"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("AccomplishedCFSIAcres")) Then
            _AccomplishedCFSIAcres = dr.GetDouble(dr.GetOrdinal("AccomplishedCFSIAcres"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("AdminReductionCFSIAcres")) Then
            _AdminReductionCFSIAcres = dr.GetDouble(dr.GetOrdinal("AdminReductionCFSIAcres"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("AccruedCFSIAcres")) Then
            _AccruedCFSIAcres = dr.GetDouble(dr.GetOrdinal("AccruedCFSIAcres"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("EndingCFSIAcres")) Then
            _EndingCFSIAcres = dr.GetDouble(dr.GetOrdinal("EndingCFSIAcres"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("Comments")) Then
            _Comments = dr.GetString(dr.GetOrdinal("Comments"))
        End If

        ' Marks the freshly loaded values as the database state, so a following Save does nothing
        ' until a setter changes a value.
        _isDirty = False
        _isNew = False


    End Sub

#End Region

#Region " Insert/Update/Delete Routines "

    ' Performed when item created new
    Private Sub Insert()


        ' Access-style PARAMETERS query that inserts a single row from a SELECT of the parameter
        ' values alone. The order of parameters declared here is the order in which the values
        ' must be added to the command.
        Dim selectText As String = "PARAMETERS " &
                                        "FDAnnualReportID Guid " &
                                        ",ReservationCode Text ( 255) " &
                                        ",FiscalYear Short " &
                                        ",BeginningReforestAcres IEEEDouble " &
                                        ",AccomplishedReforestAcres IEEEDouble " &
                                        ",AdminReductionReforestAcres IEEEDouble " &
                                        ",AccruedReforestAcres IEEEDouble " &
                                        ",EndingReforestAcres IEEEDouble " &
                                        ",BeginningCFSIAcres IEEEDouble " &
                                        ",AccomplishedCFSIAcres IEEEDouble " &
                                        ",AdminReductionCFSIAcres IEEEDouble " &
                                        ",AccruedCFSIAcres IEEEDouble " &
                                        ",EndingCFSIAcres IEEEDouble " &
                                        ",Comments LongText; " &
                                     "INSERT INTO FD_AnnualInventory (FDAnnualReportID, ReservationCode, FiscalYear, BeginningReforestAcres, AccomplishedReforestAcres, AdminReductionReforestAcres, AccruedReforestAcres, EndingReforestAcres, BeginningCFSIAcres, " &
                                               "AccomplishedCFSIAcres, AdminReductionCFSIAcres, AccruedCFSIAcres, EndingCFSIAcres, Comments) " &
                                     "SELECT [FDAnnualReportID]," &
                                          "[ReservationCode] ," &
                                          "[FiscalYear] ," &
                                          "[BeginningReforestAcres] ," &
                                          "[AccomplishedReforestAcres] ," &
                                          "[AdminReductionReforestAcres] ," &
                                          "[AccruedReforestAcres] ," &
                                          "[EndingReforestAcres] ," &
                                          "[BeginningCFSIAcres] ," &
                                          "[AccomplishedCFSIAcres] ," &
                                          "[AdminReductionCFSIAcres] ," &
                                          "[AccruedCFSIAcres] ," &
                                          "[EndingCFSIAcres] ," &
                                          "[Comments]"

        ' Obtains a manager for this item's own connection string. Dispose below releases it once
        ' the command has run.
        DataConnectionManager = Csla.Data.ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand
            cm.CommandText = selectText
            ' The ID is added first because it is the first declared parameter. DoInsertUpdate
            ' then appends the remaining fields in declaration order.
            cm.Parameters.AddWithValue("FDAnnualReportID", _Id)
            DoInsertUpdate(cm)

        End Using
        DataConnectionManager.Dispose()


    End Sub

    Private Sub Update()
        ' Same PARAMETERS list and order as Insert, so DoInsertUpdate can fill both statements.
        ' FDAnnualReportID is declared once and used both in the SET and in the WHERE, so a single
        ' value serves both.
        Dim selectText As String = "PARAMETERS " &
                                        "FDAnnualReportID Guid " &
                                        ",ReservationCode Text ( 255) " &
                                        ",FiscalYear Short " &
                                        ",BeginningReforestAcres IEEEDouble " &
                                        ",AccomplishedReforestAcres IEEEDouble " &
                                        ",AdminReductionReforestAcres IEEEDouble " &
                                        ",AccruedReforestAcres IEEEDouble " &
                                        ",EndingReforestAcres IEEEDouble " &
                                        ",BeginningCFSIAcres IEEEDouble " &
                                        ",AccomplishedCFSIAcres IEEEDouble " &
                                        ",AdminReductionCFSIAcres IEEEDouble " &
                                        ",AccruedCFSIAcres IEEEDouble " &
                                        ",EndingCFSIAcres IEEEDouble " &
                                        ",Comments LongText; " &
                                    "UPDATE FD_AnnualInventory " &
                                    "SET FD_AnnualInventory.FDAnnualReportID = [FDAnnualReportID]" &
                                          ", FD_AnnualInventory.ReservationCode  = [ReservationCode]" &
                                          ", FD_AnnualInventory.FiscalYear = [FiscalYear]" &
                                          ", FD_AnnualInventory.BeginningReforestAcres = [BeginningReforestAcres]" &
                                          ", FD_AnnualInventory.AccomplishedReforestAcres = [AccomplishedReforestAcres]" &
                                          ", FD_AnnualInventory.AdminReductionReforestAcres  = [AdminReductionReforestAcres]" &
                                          ", FD_AnnualInventory.AccruedReforestAcres= [AccruedReforestAcres]" &
                                          ", FD_AnnualInventory.EndingReforestAcres = [EndingReforestAcres]" &
                                          ", FD_AnnualInventory.BeginningCFSIAcres  = [BeginningCFSIAcres]" &
                                          ", FD_AnnualInventory.AccomplishedCFSIAcres  = [AccomplishedCFSIAcres]" &
                                          ", FD_AnnualInventory.AdminReductionCFSIAcres= [AdminReductionCFSIAcres]" &
                                          ", FD_AnnualInventory.AccruedCFSIAcres = [AccruedCFSIAcres]" &
                                          ", FD_AnnualInventory.EndingCFSIAcres  = [EndingCFSIAcres]" &
                                          ", FD_AnnualInventory.Comments= [Comments] WHERE (((FD_AnnualInventory.FDAnnualReportID)=[FDAnnualReportID]))"

        DataConnectionManager = Csla.Data.ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand
            cm.CommandText = selectText
            ' Provides the key for the WHERE clause. If no row has this ID, the statement affects
            ' nothing and no error is raised here.
            cm.Parameters.AddWithValue("FDAnnualReportID", _Id)
            DoInsertUpdate(cm)

        End Using
        DataConnectionManager.Dispose()
    End Sub


    ''' <summary>
    ''' OleDb binds parameters by position, not by name, so these calls must stay in the exact order
    ''' of the PARAMETERS clause after FDAnnualReportID. Adding or reordering a field means changing
    ''' the query text and this list together.
    ''' </summary>
    Private Sub DoInsertUpdate(ByVal cm As OleDbCommand)
        cm.CommandType = CommandType.Text
        With cm

            .Parameters.AddWithValue("ReservationCode", ReservationCode)
            .Parameters.AddWithValue("FiscalYear", FiscalYear)
            .Parameters.AddWithValue("BeginningReforestAcres", BeginningReforestAcres)
            .Parameters.AddWithValue("AccomplishedReforestAcres", AccomplishedReforestAcres)
            .Parameters.AddWithValue("AdminReductionReforestAcres", AdminReductionReforestAcres)
            .Parameters.AddWithValue("AccruedReforestAcres", AccruedReforestAcres)
            .Parameters.AddWithValue("EndingReforestAcres", EndingReforestAcres)
            .Parameters.AddWithValue("BeginningCFSIAcres", BeginningCFSIAcres)
            .Parameters.AddWithValue("AccomplishedCFSIAcres", AccomplishedCFSIAcres)
            .Parameters.AddWithValue("AdminReductionCFSIAcres", AdminReductionCFSIAcres)
            .Parameters.AddWithValue("AccruedCFSIAcres", AccruedCFSIAcres)
            .Parameters.AddWithValue("EndingCFSIAcres", EndingCFSIAcres)
            ' Last in the list to match Comments LongText, the final declared parameter.
            .Parameters.AddWithValue("Comments) ", Comments)
            .ExecuteNonQuery()
        End With
    End Sub

    Private Sub Delete()

        ' Only the key parameter is needed; the row whose FDAnnualReportID matches _Id is deleted.
        Dim deleteText As String = "PARAMETERS [FDAnnualReportID] Guid;" &
            "DELETE(FD_AnnualInventory.FDAnnualReportID)" &
               "FROM(FD_AnnualInventory)" &
               "WHERE(((FD_AnnualInventory.FDAnnualReportID) = [FDAnnualReportID]))"

        DataConnectionManager = Csla.Data.ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand
            cm.CommandText = deleteText
            cm.Parameters.AddWithValue("FDAnnualReportID", _Id)
            cm.ExecuteNonQuery()

        End Using
        ' Releases the manager obtained above once the delete has run.
        DataConnectionManager.Dispose()

    End Sub

#End Region

End Class
