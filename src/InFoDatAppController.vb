' Holds the open database connection and the session settings (database path, plan year, region,
' reporting quarter), and serves the lookup lists and record collections the rest of the program
' reads. Setting DataSource rebuilds the connection string, and OpenDatabase uses that string to
' open CurrentDBConnection, either from the stored path or from a file the user picks. Every query
' method below calls CurrentDBConnection.CreateCommand, so it needs a successful OpenDatabase
' first; otherwise the connection is still Nothing and the call throws. GetDefaultData loads the
' plan year, region and quarter from the DefaultInfo table, the Change* methods alter them in
' memory, and SaveDefaultData writes them back. Most list methods bind the region code as a
' positional "?" parameter and join the Regions, Agencies and Reservations tables, so they return
' only rows whose reservation reaches a region through an agency.
Imports System.Data.OleDb

''' <summary>
''' This module acts as the application controller. It performs all functions in support of 
''' program functions which do not directly manipulate data. Examples of this include 
''' connecting to the database, access to forest and region list data, default variables, and 
''' support functions for the user interface not directly related to the data.
''' </summary>
Friend Module InFoDatAppController

#Region "Properties"

    ''' <summary>
    ''' OLE DB provider name written into every connection string built from DataSource.
    ''' </summary>
    Private Const ProviderString As String = "Microsoft.Jet.OLEDB.4.0"
    ''' <summary>
    ''' The builder is never replaced, only updated in place by ConfigureStringBuilder. Its
    ''' ConnectionString therefore always reflects the most recent DataSource assignment.
    ''' </summary>
    Private ReadOnly ControllerConnectionStringBuilder As OleDbConnectionStringBuilder = New OleDbConnectionStringBuilder()
    ''' <summary>
    ''' Full path of the database file. It is read through DataSource, and DBName, DBNetDirectory
    ''' and DBDirectory are all derived from it.
    ''' </summary>
    Private ControllerDataSource As String

    ''' <summary>
    ''' Stays Nothing until OpenDatabase creates it. Each successful OpenDatabase call puts a new
    ''' connection object here.
    ''' </summary>
    Private _oledbInFoDatDatabase As OleDbConnection = Nothing

    ''' <summary>
    ''' Cache for GetReservationList. The first call fills it, and later calls return the same list
    ''' without querying again.
    ''' </summary>
    Private arrayListForests As ArrayList
    ''' <summary>
    ''' Cache for GetForestList, filled on the first call in the same way as arrayListForests but
    ''' kept as a separate list.
    ''' </summary>
    Private arrayListForestItems As ArrayList
    ''' <summary>
    ''' Cache for GetFundingSourceList, filled once per session on the first call.
    ''' </summary>
    Private arrayListFDTSFundingSourceItems As ArrayList

    Public ReadOnly Property CurrentDBConnection() As OleDbConnection
        Get
            Return _oledbInFoDatDatabase
        End Get
    End Property

    ''' <summary>
    ''' The setter calls ConfigureStringBuilder right after storing the path, so any code that reads
    ''' the builder's ConnectionString afterwards gets the new file. OpenDatabase depends on this
    ''' when the user picks a file in the dialog.
    ''' </summary>
    Public Property DataSource() As String
        Get
            Return ControllerDataSource
        End Get
        Set(ByVal value As String)
            ControllerDataSource = value
            ConfigureStringBuilder()
        End Set
    End Property

    ''' <summary>
    ''' Only the initialiser in this module assigns this field, so FPADBName returns this initial
    ''' text.
    ''' </summary>
    Private _fpaDbName As String = "Not Opened"

    ''' <summary>
    ''' DBName is the database filename. It is public to allow subroutines access
    ''' to the name of the currently open database.
    ''' </summary>
    ''' <remarks>Passes the database name</remarks>
    Public ReadOnly Property DBName() As String
        Get
            ' Only the file name part is returned: "C:\Data\info.mdb" gives "info.mdb".
            ' OpenDatabase appends it to its error-dialog captions.
            Return System.IO.Path.GetFileName(DataSource)
        End Get
    End Property

    Public ReadOnly Property DBNetDirectory() As String
        Get
            ' An empty or unset DataSource yields an empty string here. OpenDatabase treats that
            ' as "no network location to check" and skips the directory test.
            If String.IsNullOrEmpty(DataSource) Then
                Return String.Empty
            Else
                Return System.IO.Path.GetDirectoryName(DataSource)
            End If
        End Get
    End Property

    Public ReadOnly Property FPADBName() As String
        Get
            Return _fpaDbName
        End Get
    End Property

    Dim _dbDirectory As String = String.Empty

    ''' <summary>
    ''' Contains directory of database - will be used to access FPA, and FieldTran
    ''' databases.
    ''' </summary>
    ''' <remarks>Passes the FPA database directory</remarks>
    Public ReadOnly Property DBDirectory() As String
        Get
            ' Also stores the result in _dbDirectory, which ExitApp reads later, so the field
            ' holds a path only after this property has been read at least once. A trailing
            ' separator is added except at a drive root. "C:\Data\info.mdb" gives "C:\Data" plus
            ' "\" = "C:\Data\". "C:\info.mdb" gives root "C:\", which already ends in one. Reading
            ' this property with an empty DataSource throws from GetFileInfo.
            _dbDirectory = My.Computer.FileSystem.GetFileInfo(DataSource).Directory.FullName
            If Not String.Equals(_dbDirectory, My.Computer.FileSystem.GetFileInfo(DataSource).Directory.Root.ToString) Then
                _dbDirectory += "\"
            End If
            Return _dbDirectory
        End Get
    End Property

    Dim _outFile As String = String.Empty

    ''' <summary>
    ''' Full pathname to output file for selected region for current session.
    ''' </summary>
    ''' <remarks>Passes the output file path</remarks>
    Public ReadOnly Property OutputFile() As String
        Get
            ' Recomputed on every read from the current directory and region name. For example,
            ' "C:\Data\" with region name "North" gives "C:\Data\InFoDat_North.txt".
            _outFile = DBDirectory & "InFoDat_" & SelectedRegionName & ".txt"
            Return _outFile
        End Get
    End Property

    ''' <summary>
    ''' Session plan year. It is set by GetDefaultData or ChangeCurrentPlanYear, and SaveDefaultData
    ''' writes it as a numeric literal.
    ''' </summary>
    Dim _currPlanYear As Short = 0

    Public ReadOnly Property CurrentPlanYear() As Short
        Get
            Return _currPlanYear
        End Get
    End Property

    ''' <summary>
    ''' Set only by GetDefaultData, where it is copied from the plan year just loaded.
    ''' MakeFYArchiveDB uses it in the archive file name.
    ''' </summary>
    Dim _backupYear As Short = 0

    Public ReadOnly Property BackupYear() As Short
        Get
            Return _backupYear
        End Get
    End Property

    ''' <summary>
    ''' _selectedRegion holds the region code that is bound into the list queries and saved by
    ''' SaveDefaultData. _selectedRegionName is the display name used in OutputFile. Both change
    ''' together through ChangeDefaultRegion or GetDefaultData.
    ''' </summary>
    Dim _selectedRegion As String = String.Empty

    ''' <summary>
    ''' Region selected for current session. The region is assumed to be selected by default.
    ''' </summary>
    ''' <remarks>Passes the selected region</remarks>
    Public ReadOnly Property SelectedRegion() As String
        Get
            Return _selectedRegion
        End Get
    End Property

    Dim _selectedRegionName As String = String.Empty
    ''' <summary>
    ''' Region name selected for current session. The region is assumed to be selected by default.
    ''' </summary>
    ''' <remarks>Passes the selected region</remarks>
    Public ReadOnly Property SelectedRegionName() As String
        Get
            Return _selectedRegionName
        End Get
    End Property

    ''' <summary>
    ''' The reporting quarter is stored and saved as text, and GetDefaultData substitutes "Unknown"
    ''' when the column is null.
    ''' </summary>
    Dim _selectedReportingQuarter As String = String.Empty

    ''' <summary>
    ''' Selected NFMAS 533 reporting quarter for FY2007
    ''' </summary>
    Public ReadOnly Property SelectedReportingQuarter() As String
        Get
            Return _selectedReportingQuarter
        End Get
    End Property

#End Region 'Properties

#Region "Public Enums"

    ''' <summary>
    ''' With no explicit values, FDNonrecurring is 0 and tribal is 1.
    ''' </summary>
    Public Enum FDFundingSource
        FDNonrecurring
        tribal
    End Enum

    Public Const intCat123InvYear As Short = 15
    Public Const intCat45InvYear As Short = 20
    Public Const intCat123PlanYear As Short = 99
    Public Const intCat45PlanYear As Short = 99

    Public strResClass As String
    Public strSelData As String
    Public iGridIndex As Short
    Public strFPAReportNumber As String

#End Region 'Public Enums

#Region "Public Functions"

    ''' <summary>
    ''' Copies the provider and the current path into the shared builder. It is called from the
    ''' DataSource setter, so the connection string never lags behind the path.
    ''' </summary>
    Private Sub ConfigureStringBuilder()
        ControllerConnectionStringBuilder.Provider = ProviderString
        ControllerConnectionStringBuilder.DataSource = DataSource
    End Sub

    ''' <summary>
    ''' Opens the database and configures the public properties.
    ''' </summary>
    ''' <returns></returns>
    Public Function OpenDatabase() As Boolean

        ' The dialog is used only on the branch where the stored path does not point to an
        ' existing file.
        Dim dlgOpenDatabase As New OpenFileDialog

        'Reopen Network Location and pull in database
        If Not String.IsNullOrEmpty(DBNetDirectory) Then
            ' If the stored path's folder cannot be reached, the method stops here with False and
            ' never tries to open a connection or show the file dialog.
            If Not My.Computer.FileSystem.DirectoryExists(DBNetDirectory) Then
                MsgBox("Unable to connect to QUARARA server." & Environment.NewLine & Environment.NewLine &
               "Contact QUARARA office.", MsgBoxStyle.Critical, "Network Location Error")
                Return False
            End If
        End If

        ' This message is shown whenever the directory check above passes, including when
        ' DBNetDirectory is empty.
        MsgBox("Congratulations!!! You are now on the QUARARA server." & Environment.NewLine & Environment.NewLine &
                "Connecting to database. Please wait.")

        'Connect to data
        If My.Computer.FileSystem.FileExists(DataSource) Then
            ' The connection string comes from the builder, which the DataSource setter keeps in
            ' sync with the stored path.
            _oledbInFoDatDatabase = New OleDbConnection(ControllerConnectionStringBuilder.ConnectionString)
            Try
                ' Open can throw even when the file exists, for example if the file is not a valid
                ' database or the provider is unavailable. The Catch reports the exception message
                ' and returns False.
                _oledbInFoDatDatabase.Open()
                MsgBox("Database Opened. Continue on.")
                Return True
            Catch ex As Exception
                ' The DBName text is appended to the dialog caption, not to the message body.
                MessageBox.Show(ex.Message, "Database Connection Error. File exists, but cannot connect." & DBName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
        Else
            'File does not exist. Display dialog. to have user locate database
            With dlgOpenDatabase
                ' With an empty DBNetDirectory the dialog opens at its own default folder.
                .InitialDirectory = DBNetDirectory
                ' Only files whose names match info*.mdb are listed by default.
                .Filter = "FMI&P Databases|info*.mdb"
                .Title = "Manually Locate Database"
                Dim dr As DialogResult = .ShowDialog
                If dr = Windows.Forms.DialogResult.OK Then
                    'Set file name
                    DataSource = dlgOpenDatabase.FileName
                    ' DataSource was assigned on the line above, which rebuilt the connection
                    ' string through ConfigureStringBuilder. The order matters: creating the
                    ' connection first would reuse the old path.
                    _oledbInFoDatDatabase = New OleDbConnection(ControllerConnectionStringBuilder.ConnectionString)
                    Try
                        _oledbInFoDatDatabase.Open()
                        ' The chosen path is stored in My.Settings only after the connection has
                        ' actually opened, so a file that fails to open is not remembered.
                        My.Settings.InFoDatDataStoreFile = DataSource
                        Return True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Database Connection Error. File name does not exist." & DBName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End Try
                Else
                    Return False
                End If
            End With
        End If

    End Function

    Public Sub MakeBackUpDB()

        'Use by all system
        Dim strTargetFile As String = String.Empty

        strTargetFile = DBDirectory & "InFoDat$$$.mdb"

    End Sub

    Public Sub MakeFYArchiveDB()

        'Use by all system
        Dim strTargetFile As String = String.Empty

        ' The archive name is built from BackupYear. If GetDefaultData never ran or found no year,
        ' BackupYear is 0 and the name becomes "InFoDat_Backup_FY0.mdb".
        strTargetFile = DBDirectory & "InFoDat_Backup_FY" & BackupYear & ".mdb"
        ' The existing archive is deleted first because CopyFile without an overwrite flag throws
        ' when the target already exists.
        If My.Computer.FileSystem.FileExists(strTargetFile) Then
            My.Computer.FileSystem.DeleteFile(strTargetFile)
        End If
        ' This copies the file named by DataSource, not the temporary working copy that ExitApp
        ' deletes.
        My.Computer.FileSystem.CopyFile(DataSource, strTargetFile)
    End Sub

    ''' <summary>
    ''' Perform last minute house cleaning and exit tasks.
    ''' </summary>
    Public Function ExitApp() As Boolean
        'Delete the input working file created for current session if it exists.
        'Confirm that the user wants to exit the application and will discard
        'all unsaved data.
        Dim dr As DialogResult
        ' Button2 (No) is the default button, so pressing Enter declines to exit.
        dr = MessageBox.Show("Exit the InFoDat application?",
                                "Exit Application",
                                MessageBoxButtons.YesNo,
                                MessageBoxIcon.Question,
                                MessageBoxDefaultButton.Button2)
        If dr = Windows.Forms.DialogResult.Yes Then
            'Delete the database working copy if it exists
            Dim strInFoDatWorkDB As String = _dbDirectory & "InFoDat$$$.mdb"
            ' The path on the line above uses _dbDirectory, which holds a value only if
            ' DBDirectory was read earlier in the session. Otherwise it is the empty string, and
            ' the name is checked relative to the current directory.
            If My.Computer.FileSystem.FileExists(strInFoDatWorkDB) Then
                My.Computer.FileSystem.DeleteFile(strInFoDatWorkDB)
            End If
            Return True
        Else
            Return False
        End If
    End Function



    ''' <summary>
    ''' Returns the &lt;form title&gt + " - InFoDat"
    ''' </summary>
    ''' <param name="frm">The form for which the title is to be obtained</param>
    ''' <returns>Formatted form title</returns>
    ''' <remarks></remarks>
    Public Function GetFormTitle(ByVal frm As Form) As String
        ' The application title comes from the assembly information. For example, a form whose
        ' Text is "Regions" gets "Regions - " followed by that title.
        Return frm.Text & " - " & My.Application.Info.Title
    End Function

    ''' <summary>
    ''' The number in an edit box as IsNumeric accepts it, group separators included ("1,500" is
    ''' 1500). A blank or partly typed box reads as 0.
    ''' </summary>
    Public Function NumberInBox(ByVal text As String) As Double
        ' IsNumeric and CDbl both follow the current culture's number format. Text such as "12abc"
        ' fails IsNumeric and returns 0 instead of throwing.
        If IsNumeric(text) Then Return CDbl(text)
        Return 0
    End Function

    Public Function GetFDTSFundingSourceTitleForType(ByVal index As FDTSReportType) As String
        ' The array position is the enum's integer value. Index 0 gives "FD NonRecurring", 1 gives
        ' "Tribal", and 2 gives Nothing.
        Dim FDTSFundingSourceTitle() As String = {
            "FD NonRecurring",
            "Tribal",
            Nothing}

        ' Any enum value outside 0 to 2 throws IndexOutOfRangeException, because the array has
        ' only three entries.
        Return FDTSFundingSourceTitle(CInt(index))

    End Function

    ''' <summary>
    ''' Set the reservation GUID for the passed reservation
    ''' </summary>
    ''' <param name="strResKey">Reservation code</param>
    ''' <param name="ResGuid">GUID for reservation code (by reference)</param>
    Public Sub GetResGuid(ByVal strResKey As String, ByRef ResGuid As Guid)

        'Reservations
        Dim strSQL As String = "SELECT Reservations.ReservationID, " &
                                            "Reservations.ReservationCode " &
                                    "FROM(Reservations) " &
                                    "WHERE Reservations.ReservationCode=?"

        ' ResGuid is passed ByRef and is assigned only when a matching row has a non-null
        ' ReservationID. If no row matches, the caller's value is left unchanged, so callers
        ' should initialise it, for example to Guid.Empty.
        Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = strSQL
            ' OLE DB binds "?" placeholders by position, not by name. A Nothing key is sent as an
            ' empty string, which matches no reservation code unless one is stored empty.
            cmd.Parameters.AddWithValue("?", If(strResKey, String.Empty))

            Using reader As OleDbDataReader = cmd.ExecuteReader()
                ' Every row is read, so if more than one reservation shares the code, the GUID
                ' from the last non-null row is the one returned.
                Do While reader.Read

                    If Not reader.IsDBNull(reader.GetOrdinal("ReservationID")) Then
                        ResGuid = reader.GetGuid(reader.GetOrdinal("ReservationID"))
                    End If
                Loop
            End Using

        End Using
    End Sub

    ''' <summary>
    ''' ChangeCurrentPlanYear, ChangeDefaultRegion and ChangeReportingQuarter change only the
    ''' in-memory values. SaveDefaultData must be called to write them back to DefaultInfo.
    ''' </summary>
    Public Sub ChangeCurrentPlanYear(ByVal newyear As Short)
        _currPlanYear = newyear
    End Sub

    Public Sub ChangeDefaultRegion(ByVal regioncode As String, ByVal regionname As String)
        _selectedRegion = regioncode
        _selectedRegionName = regionname
    End Sub

    Sub ChangeReportingQuarter(ByVal newquarter As String)
        _selectedReportingQuarter = newquarter
    End Sub

#End Region 'Public Functions

#Region " Get Default Data "

    Public Sub GetDefaultData()

        ' This must run after OpenDatabase. The values it loads are the ones SaveDefaultData later
        ' writes back.
        Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
            cmd.CommandType = CommandType.Text
            ' The LEFT JOIN keeps the DefaultInfo row even when SelectedRegion matches no region
            ' code. In that case RegionName comes back null and is replaced by "Unknown" below.
            cmd.CommandText = "SELECT DefaultInfo.CurrentFiscalYear, " &
                              "CurrentReportingQuarter, " &
                              "DefaultInfo.SelectedRegion, " &
                              "Regions.RegionName " &
                              "FROM DefaultInfo " &
                              "LEFT JOIN Regions ON DefaultInfo.SelectedRegion = Regions.RegionCode"

            Using reader As OleDbDataReader = cmd.ExecuteReader()
                With reader
                    'Should only return 1 record. If no record is returned then the default table needs to be populated.
                    .Read()
                    ' Only the first row is read. When the table is empty, the Else branch sets
                    ' fixed values and leaves _backupYear and _selectedReportingQuarter at
                    ' whatever they held before.
                    If .HasRows Then
                        'Get Current Planning Year
                        If Not .IsDBNull(reader.GetOrdinal("CurrentFiscalYear")) Then
                            ' GetInt16 needs the column to be a 16-bit integer type; any other
                            ' stored type throws InvalidCastException. A null column gives year 0,
                            ' and the next step copies that year into _backupYear.
                            _currPlanYear = .GetInt16(reader.GetOrdinal("CurrentFiscalYear"))
                        Else
                            _currPlanYear = 0
                        End If

                        'Get Current Backup Year.
                        _backupYear = CurrentPlanYear

                        'Get Selected Region
                        If Not .IsDBNull(reader.GetOrdinal("SelectedRegion")) Then
                            ' SelectedRegion is read with GetString, so the column must hold text.
                            ' A null becomes the placeholder "Unknown", and SaveDefaultData would
                            ' then write that placeholder back.
                            _selectedRegion = .GetString(reader.GetOrdinal("SelectedRegion"))
                        Else
                            _selectedRegion = "Unknown"
                        End If

                        If Not .IsDBNull(reader.GetOrdinal("RegionName")) Then
                            _selectedRegionName = .GetString(reader.GetOrdinal("RegionName"))
                        Else
                            _selectedRegionName = "Unknown"
                        End If

                        If Not .IsDBNull(reader.GetOrdinal("CurrentReportingQuarter")) Then
                            _selectedReportingQuarter = .GetString(reader.GetOrdinal("CurrentReportingQuarter"))
                        Else
                            _selectedReportingQuarter = "Unknown"
                        End If

                    Else
                        ' These are the fallback values used when DefaultInfo has no row.
                        _currPlanYear = 0
                        _selectedRegion = "0K"
                        _selectedRegionName = "Unknown"
                    End If

                End With


            End Using

        End Using
    End Sub

    Public Sub SaveDefaultData()
        Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
            cmd.CommandType = CommandType.Text
            ' The statement has no WHERE clause, so it updates every row in DefaultInfo. The year
            ' is inserted as a number literal, while the quarter and region code are bound as
            ' parameters. The region name is not stored here; GetDefaultData derives it through
            ' the join.
            cmd.CommandText = "UPDATE DefaultInfo " &
                              "SET CurrentFiscalYear = " & CurrentPlanYear & ", " &
                                  "CurrentReportingQuarter = ?, " &
                                  "SelectedRegion = ?"
            ' The parameters are added in the same order as the two "?" marks: quarter first, then
            ' region. Swapping these lines would swap the saved values.
            cmd.Parameters.AddWithValue("?", If(SelectedReportingQuarter, String.Empty))
            cmd.Parameters.AddWithValue("?", If(SelectedRegion, String.Empty))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

#End Region 'Get Default Data

#Region "Query Shared Data"

    ''' <summary>
    ''' Get the list of regions
    ''' </summary>
    ''' <returns>ArrayList</returns>
    Public Function GetRegionListData() As ArrayList

        Dim arrayListItems As New ArrayList
        'Region listing
        Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "SELECT RegionCode, RegionName " &
                                "FROM Regions " &
                                "ORDER BY RegionName"

            Using reader As OleDbDataReader = cmd.ExecuteReader()
                Do While reader.Read()
                Loop
            End Using

        End Using

        Return arrayListItems

    End Function

    Public Function GetQuarterListData() As ArrayList
        Dim arrayListItems As New ArrayList

        Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
            cmd.CommandType = CommandType.Text
            ' Rows are sorted by description text, not by record number.
            cmd.CommandText = "SELECT RptQuarterRecord, RptQuarterDescription " &
                              "FROM ReportingQuarter " &
                              "ORDER BY RptQuarterDescription"

            Using reader As OleDbDataReader = cmd.ExecuteReader()
                Do While reader.Read
                    ' GetInt16 and GetString are called with no null checks, so a null
                    ' RptQuarterRecord or RptQuarterDescription throws while the list is being
                    ' built.
                    arrayListItems.Add(New RepQuarterListItem(reader.GetInt16(reader.GetOrdinal("RptQuarterRecord")),
                                                            reader.GetString(reader.GetOrdinal("RptQuarterDescription"))))
                Loop
            End Using

        End Using

        Return arrayListItems

    End Function

    ''' <summary>
    ''' Get reservation list for the passed region code.
    ''' </summary>
    ''' <param name="regionCode">The code returned as strRegion, report entry info, incl. GetReportID function</param>
    ''' <returns>ArrayList</returns>
    ''' <remarks>
    ''' <code>
    '''	SELECT Reservations.ReservationCode, 
    '''			Reservations.ForestName, 
    '''			Regions.RegionCode
    '''	FROM Regions 
    '''		INNER JOIN (Agencies 
    '''		INNER JOIN Reservations ON Agencies.AgencyID = Reservations.AgencyID) 
    '''			ON Regions.RegionID = Agencies.RegionID
    '''	WHERE Regions.RegionCode = <paramref name="regionCode"/>
    '''	ORDER BY ForestName
    '''	</code>.
    ''' </remarks>
    Public Function GetReservationList(ByVal regionCode As String) As ArrayList

        ' The cache is filled only on the first call. Later calls return the cached list and do
        ' not run the query, so the regionCode passed on those calls has no effect on the result.
        If arrayListForests Is Nothing Then
            'Reservation listing
            arrayListForests = New ArrayList
            Dim strReservationSQL As String = "SELECT Reservations.ReservationCode, " &
                                                    "Reservations.ForestName, " &
                                                    "Regions.RegionCode " &
                                "FROM Regions " &
                                        "INNER JOIN (Agencies " &
                                        "INNER JOIN Reservations ON Agencies.AgencyID = Reservations.AgencyID) " &
                                        "ON Regions.RegionID = Agencies.RegionID " &
                                "WHERE Regions.RegionCode = ? " &
                                "ORDER BY ForestName"

            Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
                cmd.CommandType = CommandType.Text
                cmd.CommandText = strReservationSQL
                ' Passing Nothing binds an empty string, which returns no rows unless a region
                ' code is stored empty.
                cmd.Parameters.AddWithValue("?", If(regionCode, String.Empty))

                Using reader As OleDbDataReader = cmd.ExecuteReader()

                    Do While reader.Read
                        ' Each row is wrapped in Csla's SafeDataReader before being handed to the
                        ' ReservationListItem factory. Rows are added in ForestName order.
                        arrayListForests.Add(ReservationListItem.GetReservationListItem(New Csla.Data.SafeDataReader(reader)))
                    Loop
                End Using
            End Using
        End If

        Return arrayListForests

    End Function

    ''' <summary>
    ''' Get the management components
    ''' </summary>
    ''' <returns>An indexed array of components (by ID)</returns>
    ''' <remarks></remarks>
    Public Function GetManagementComponentListData(ByVal reservationID As String) As ArrayList
        Dim arrayList As New ArrayList

        Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
            cmd.CommandType = CommandType.Text
            ' DISTINCT is needed because the join to FMIP_StatusDetails can repeat the same forest
            ' class once per status row. Class "F" is always excluded. The parameter is compared
            ' against FMIP_StatusDetails.ReservationCode.
            cmd.CommandText = "SELECT DISTINCT FMIP_ForestClassDescriptions.ForestClass, " &
                                    "FMIP_ForestClassDescriptions.ForestClassDescription " &
                            "FROM FMIP_ForestClassDescriptions " &
                            "INNER JOIN FMIP_StatusDetails ON FMIP_ForestClassDescriptions.ForestClass = FMIP_StatusDetails.ForestClass " &
                            "WHERE (FMIP_ForestClassDescriptions.ForestClass <> ""F"") " &
                                "AND (FMIP_StatusDetails.ReservationCode=?)" &
                            "ORDER BY FMIP_ForestClassDescriptions.ForestClassDescription"
            ' This is the only "?" in the statement, so only this one positional value is bound.
            cmd.Parameters.AddWithValue("?", If(reservationID, String.Empty))

            Using reader As OleDbDataReader = cmd.ExecuteReader
                Do While reader.Read()
                    ' Both columns are read with GetString and no null check, so a null class or
                    ' description throws.
                    arrayList.Add(New ManagementComponentListItem(reader.GetString(reader.GetOrdinal("ForestClass")),
                                                                  reader.GetString(reader.GetOrdinal("ForestClassDescription"))))

                Loop
            End Using
        End Using

        Return arrayList

    End Function

    ''' <summary>
    ''' Get reservation listing for the &lt;strRegion&gt; region.
    ''' </summary>
    ''' <returns>ArrayList</returns>
    ''' <remarks>Region parameter is selected by the user</remarks>
    Public Function GetForestList(ByVal regionCode As String) As ArrayList

        ' This runs the same query as GetReservationList, but its results go into a separate
        ' cache. Calling one method does not fill the other's list.
        If arrayListForestItems Is Nothing Then

            'Forest listing
            arrayListForestItems = New ArrayList
            Dim strForestSQL As String = "SELECT Reservations.ReservationCode, " &
                                                    "Reservations.ForestName, " &
                                                    "Regions.RegionCode " &
                                         "FROM Regions " &
                                                "INNER JOIN (Agencies " &
                                                "INNER JOIN Reservations ON Agencies.AgencyID = Reservations.AgencyID) " &
                                                "ON Regions.RegionID = Agencies.RegionID " &
                                         "WHERE Regions.RegionCode = ? " &
                                         "ORDER BY ForestName"

            Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
                cmd.CommandType = CommandType.Text
                cmd.CommandText = strForestSQL
                cmd.Parameters.AddWithValue("?", If(regionCode, String.Empty))

                Using reader As OleDbDataReader = cmd.ExecuteReader()

                    Do While reader.Read
                        arrayListForestItems.Add(ReservationListItem.GetReservationListItem(New Csla.Data.SafeDataReader(reader)))
                    Loop

                End Using

            End Using
        End If

        Return arrayListForestItems

    End Function

    Public Function GetFundingSourceList() As ArrayList
        ' This list has no filter parameter, so one cached copy serves every caller.
        If arrayListFDTSFundingSourceItems Is Nothing Then
            'Funding source listing
            arrayListFDTSFundingSourceItems = New ArrayList
            Dim strFundingSourceSQL As String = "SELECT FD_FundingSourceListData.FundingSource, " &
                                                        "FD_FundingSourceListData.FundingSourceDescription " &
                                                 "FROM FD_FundingSourceListData " &
                                                 "ORDER BY FD_FundingSourceListData.FundingSource;"

            Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
                cmd.CommandType = CommandType.Text
                cmd.CommandText = strFundingSourceSQL

                Using reader As OleDbDataReader = cmd.ExecuteReader()

                    Do While reader.Read
                        ' FundingSource and FundingSourceDescription are read as strings with no
                        ' null check.
                        arrayListFDTSFundingSourceItems.Add(New FundingSourceListItem(reader.GetString(reader.GetOrdinal("FundingSource")),
                                                                    reader.GetString(reader.GetOrdinal("FundingSourceDescription"))))

                    Loop

                End Using

            End Using
        End If

        Return arrayListFDTSFundingSourceItems

    End Function
#End Region 'Query Shared Data

#Region "Query Item Lists"

    Public Function GetFDAccomplishmentsList(ByVal regionCode As String, ByVal fiscalYear As Short) As Collection
        Dim fDAccomplishmentsCollection As New Collection
        ' The fiscal year is a Short concatenated into the SQL as a numeric literal, so only the
        ' region code is bound as a parameter. The nested inner joins drop any project whose
        ' reservation code has no matching reservation, agency and region.
        Dim strSQL As String = "SELECT FD_AccomplishedProjects.FDAnnualReportID, " &
                                                "FD_AccomplishedProjects.ReservationID, " &
                                                "FD_AccomplishedProjects.ReservationCode, " &
                                                "FD_AccomplishedProjects.FiscalYear, " &
                                                "FD_AccomplishedProjects.FundingSource, " &
                                                "FD_AccomplishedProjects.FundingAllocation, " &
                                                "FD_AccomplishedProjects.PlantingAcres, " &
                                                "FD_AccomplishedProjects.PlantingCosts, " &
                                                "FD_AccomplishedProjects.PrecommercialThinAcres, " &
                                                "FD_AccomplishedProjects.PrecommercialThinCosts, " &
                                                "FD_AccomplishedProjects.OtherProjectDescription, " &
                                                "FD_AccomplishedProjects.OtherProjectAcres, " &
                                                "FD_AccomplishedProjects.OtherProjectMetric, " &
                                                "FD_AccomplishedProjects.OtherProjectCosts, " &
                                                "FD_AccomplishedProjects.AdminCosts, " &
                                                "FD_AccomplishedProjects.CarryoverFunds, " &
                                                "FD_AccomplishedProjects.Comments, " &
                                                "Reservations.ForestName, " &
                                                "Regions.RegionCode " &
                                    "FROM Regions " &
                                            "INNER JOIN (Agencies INNER JOIN (FD_AccomplishedProjects " &
                                                "INNER JOIN Reservations ON FD_AccomplishedProjects.ReservationCode = Reservations.ReservationCode) ON " &
                                                "Agencies.AgencyID = Reservations.AgencyID) ON Regions.RegionID = Agencies.RegionID " &
                                    "WHERE  FD_AccomplishedProjects.FiscalYear=" & fiscalYear & " AND " &
                                            "Regions.RegionCode=? Order By Reservations.ForestName"

        Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = strSQL
            cmd.Parameters.AddWithValue("?", If(regionCode, String.Empty))

            Using reader As OleDbDataReader = cmd.ExecuteReader()

                Do While reader.Read
                    ' Each row becomes an item that is stored under its ItemID text. VB
                    ' Collection.Add throws ArgumentException on a duplicate key, so two rows with
                    ' the same ItemID would stop the load. Items keep the ForestName order of the
                    ' query.
                    Dim newItem As FDAccomplishmentItem = FDAccomplishmentItem.Load(reader)

                    'Add to collection
                    fDAccomplishmentsCollection.Add(newItem, newItem.ItemID.ToString)

                Loop
            End Using
        End Using

        Return fDAccomplishmentsCollection
    End Function

    Public Function GetFDInventoryList(ByVal regionCode As String, ByVal fiscalYear As Short) As Collection
        Dim fdInventoryList As New Collection
        ' This uses the same year-literal and positional region-code pattern as
        ' GetFDAccomplishmentsList, with the joins starting from FD_AnnualInventory.
        Dim strSQL As String = "SELECT FD_AnnualInventory.FDAnnualReportID, " &
                                                        "FD_AnnualInventory.ReservationCode, " &
                                                        "FD_AnnualInventory.FiscalYear, " &
                                                        "FD_AnnualInventory.BeginningReforestAcres, " &
                                                        "FD_AnnualInventory.AccomplishedReforestAcres, " &
                                                        "FD_AnnualInventory.AdminReductionReforestAcres, " &
                                                        "FD_AnnualInventory.AccruedReforestAcres, " &
                                                        "FD_AnnualInventory.EndingReforestAcres, " &
                                                        "FD_AnnualInventory.BeginningCFSIAcres, " &
                                                        "FD_AnnualInventory.AccomplishedCFSIAcres, " &
                                                        "FD_AnnualInventory.AdminReductionCFSIAcres, " &
                                                        "FD_AnnualInventory.AccruedCFSIAcres, " &
                                                        "FD_AnnualInventory.EndingCFSIAcres, " &
                                                        "FD_AnnualInventory.Comments, " &
                                                        "Reservations.ForestName, " &
                                                        "Regions.RegionCode " &
                                                " FROM   FD_AnnualInventory " &
                                                        "INNER JOIN (Regions " &
                                                        "INNER JOIN (Agencies " &
                                                        "INNER JOIN Reservations " &
                                                        "ON Agencies.AgencyID = Reservations.AgencyID) ON Regions.RegionID = Agencies.RegionID) " &
                                                        "ON FD_AnnualInventory.ReservationCode = Reservations.ReservationCode " &
                                                "WHERE  FD_AnnualInventory.FiscalYear=" & fiscalYear & " AND " &
                                                        "Regions.RegionCode=? Order By Reservations.ForestName"


        Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = strSQL
            cmd.Parameters.AddWithValue("?", If(regionCode, String.Empty))

            Using reader As OleDbDataReader = cmd.ExecuteReader()

                Do While reader.Read
                    ' Items are keyed by ItemID text, so a repeated ItemID raises
                    ' ArgumentException from Collection.Add.
                    Dim newItem As FDInventoryItem = FDInventoryItem.Load(reader)

                    'Add to collection
                    fdInventoryList.Add(newItem, newItem.ItemID.ToString)

                Loop
            End Using
        End Using

        Return fdInventoryList
    End Function

    Public Function GetFDPlannedProjectsList(ByVal regionCode As String, ByVal fiscalYear As Short) As Collection
        Dim fdPlannedProjectsCollection As New Collection
        ' This selects proposed-project rows for one fiscal year and region, ordered by forest
        ' name. Only the region code is bound, and it is the single "?".
        Dim strSQL As String = "SELECT FD_ProposedProjects.FDAnnualReportID, " &
                                                "FD_ProposedProjects.ReservationID, " &
                                                "FD_ProposedProjects.ReservationCode, " &
                                                "FD_ProposedProjects.FiscalYear, " &
                                                "FD_ProposedProjects.BeginningReforestAcres, " &
                                                "FD_ProposedProjects.FundingSource, " &
                                                "FD_ProposedProjects.TotalFundsRequested, " &
                                                "FD_ProposedProjects.PlantingFundsRequested, " &
                                                "FD_ProposedProjects.PrecommercialThinFundsRequested, " &
                                                "FD_ProposedProjects.OtherProjectsFundsRequested, " &
                                                "FD_ProposedProjects.AdminCostsRequested, " &
                                                "FD_ProposedProjects.EstPlantingAcres, " &
                                                "FD_ProposedProjects.EstPrecommercialThinAcres, " &
                                                "FD_ProposedProjects.OtherProjectsType, " &
                                                "FD_ProposedProjects.OtherProjectsEstAcres, " &
                                                "FD_ProposedProjects.Comments, " &
                                                "Reservations.ForestName, " &
                                                "Regions.RegionCode " &
                                    "FROM   FD_ProposedProjects " &
                                            "INNER JOIN (Regions " &
                                            "INNER JOIN (Agencies " &
                                            "INNER JOIN Reservations " &
                                            "ON Agencies.AgencyID = Reservations.AgencyID) ON Regions.RegionID = Agencies.RegionID) " &
                                            "ON FD_ProposedProjects.ReservationCode = Reservations.ReservationCode " &
                                    "WHERE  FD_ProposedProjects.FiscalYear=" & fiscalYear & " AND " &
                                            "Regions.RegionCode=? Order By Reservations.ForestName"

        Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = strSQL
            cmd.Parameters.AddWithValue("?", If(regionCode, String.Empty))

            Using reader As OleDbDataReader = cmd.ExecuteReader()

                Do While reader.Read
                    ' Each item is keyed by ItemID text, following the same duplicate-key rule as
                    ' the other collection builders.
                    Dim newItem As FDPlannedProjectsItem = FDPlannedProjectsItem.Load(reader)

                    'Add to collection
                    fdPlannedProjectsCollection.Add(newItem, newItem.ItemID.ToString)

                Loop
            End Using
        End Using

        Return fdPlannedProjectsCollection
    End Function


    Public Function GetProjectDistributionList(ByVal regionCode As String, ByVal fiscalYear As Short) As Collection

        Dim projectDistributionCollection As New Collection

        ' The aliases (RPT_YEAR, PROJNAME, CLASS and others) are the column names
        ' FMIPProjectDistributionItem.Load receives. FiscalYear appears twice, as both RPT_YEAR
        ' and FISCYEAR. Here the "?" comes before the year literal, but it is still the only bound
        ' parameter.
        Dim strSQL As String = "SELECT FMIP_ProjectDistributions.DistributionRecordID, " &
                                                    "FMIP_ProjectDistributions.ReservationCode, " &
                                                    "Regions.RegionCode, " &
                                                    "FMIP_ProjectDistributions.FiscalYear AS RPT_YEAR, " &
                                                    "Reservations.ForestName, " &
                                                    "FMIP_ProjectDistributions.ProjectName AS PROJNAME, " &
                                                    "FMIP_ProjectDistributions.FiscalYear AS FISCYEAR, " &
                                                    "FMIP_ProjectDistributions.ForestClass  as CLASS, " &
                                                   "FMIP_ProjectDistributions.FMIPCategory AS PROJCAT, " &
                                                   "FMIP_ProjectDistributions.NeedAvail AS AVAIL, " &
                                                    "FMIP_ProjectDistributions.NeedUnavail AS UNAVAIL, " &
                                                    "FMIP_ProjectDistributions.ActualDistribution AS ACTUAL, " &
                                                    "FMIP_ProjectDistributions.DistributionComments AS COMMENTS " &
                                        "FROM Regions " &
                                                "INNER JOIN (Agencies " &
                                                "INNER JOIN (FMIP_ProjectDistributions " &
                                                "INNER JOIN Reservations ON FMIP_ProjectDistributions.ReservationCode = Reservations.ReservationCode) " &
                                                "ON Agencies.AgencyID = Reservations.AgencyID) ON Regions.RegionID = Agencies.RegionID " &
                                        "WHERE  Regions.RegionCode = ? AND " &
                                                "FMIP_ProjectDistributions.FiscalYear = " & fiscalYear & " " &
                                        "ORDER BY Reservations.ForestName"


        Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = strSQL
            cmd.Parameters.AddWithValue("?", If(regionCode, String.Empty))

            Using reader As OleDbDataReader = cmd.ExecuteReader()

                Do While reader.Read
                    ' Items are keyed by their ItemID text, so duplicates throw ArgumentException
                    ' when added.
                    Dim newItem As FMIPProjectDistributionItem = FMIPProjectDistributionItem.Load(reader)

                    'Add to collection
                    projectDistributionCollection.Add(newItem, newItem.ItemID.ToString)

                Loop
            End Using
        End Using

        Return projectDistributionCollection
    End Function

    Public Function GetRegionDistributionList(ByVal regionCode As String) As Collection

        Dim regionDistributionCollection As New Collection
        ' There is no fiscal-year filter here, so every year's regional distributions for the
        ' region are returned, sorted by DistributionNumber. The query filters on the RegionCode
        ' stored in this table and does not join through Agencies.
        Dim strSQL As String = "SELECT FMIP_RegionalDistributions.RegionalDistRecordID, " &
                                        "FMIP_RegionalDistributions.RegionCode, " &
                                       "FMIP_RegionalDistributions.RegionID, " &
                                        "FMIP_RegionalDistributions.FiscalYear, " &
                                        "FMIP_RegionalDistributions.DistributionNumber, " &
                                        "FMIP_RegionalDistributions.DistributionAmount, " &
                                        "FMIP_RegionalDistributions.DistributionComments " &
                                "FROM FMIP_RegionalDistributions  " &
                                "WHERE FMIP_RegionalDistributions.RegionCode = ? " &
                                "ORDER BY DistributionNumber"


        Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = strSQL
            cmd.Parameters.AddWithValue("?", If(regionCode, String.Empty))

            Using reader As OleDbDataReader = cmd.ExecuteReader()

                Do While reader.Read
                    ' Items are stored under their ItemID text, and each key must be unique within
                    ' the collection.
                    Dim newItem As FMIPRegionDistributionItem = FMIPRegionDistributionItem.Load(reader)

                    'Add to collection
                    regionDistributionCollection.Add(newItem, newItem.ItemID.ToString)

                Loop
            End Using
        End Using

        Return regionDistributionCollection

    End Function

    Public Function GetFMIPAccomplishmentList(ByVal regionCode As String, ByVal fiscalYear As Short) As Collection

        Dim FMIPAccomplishmentList As New Collection
        ' Unlike the other list builders, this sorts by AccomplishRecordKey in descending order.
        ' The Collection keeps insertion order, so callers see the highest key first. Columns
        ' arrive under aliases such as STARTYR, COMPYR and LOCALDOL.
        Dim strSQL As String = "SELECT FMIP_Accomplishments.AccomplishRecordKey, " &
                                        "FMIP_Accomplishments.ReservationCode, " &
                                        "Regions.RegionCode, " &
                                        "FMIP_Accomplishments.FiscalYear AS RPT_YEAR, " &
                                        "Reservations.ForestName, " &
                                        "FMIP_Accomplishments.ForestClass AS CLASS, " &
                                        "FMIP_Accomplishments.ProjectCategory AS PROJCAT, " &
                                        "FMIP_Accomplishments.ProjectName AS PROJNAME, " &
                                        "FMIP_Accomplishments.StartYear AS STARTYR, " &
                                        "FMIP_Accomplishments.CompletionYear as COMPYR, " &
                                        "FMIP_Accomplishments.FMIPDollars AS FMIP, " &
                                        "FMIP_Accomplishments.LocalDollars AS LOCALDOL, " &
                                        "FMIP_Accomplishments.Comments " &
                            "FROM Regions " &
                                    "INNER JOIN (Agencies " &
                                        "INNER JOIN (FMIP_Accomplishments " &
                                        "INNER JOIN Reservations ON " &
                                            "FMIP_Accomplishments.ReservationCode = Reservations.ReservationCode) " &
                                        "ON Agencies.AgencyID = Reservations.AgencyID) " &
                                    "ON Regions.RegionID = Agencies.RegionID " &
                            "WHERE FMIP_Accomplishments.FiscalYear= " & fiscalYear & " AND " &
                                    "Regions.RegionCode = ? " &
                            "ORDER BY AccomplishRecordKey DESC"


        Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = strSQL
            cmd.Parameters.AddWithValue("?", If(regionCode, String.Empty))

            Using reader As OleDbDataReader = cmd.ExecuteReader()

                Do While reader.Read
                    ' Each accomplishment is keyed by its ItemID text, so a repeated ItemID throws
                    ' ArgumentException from Collection.Add.
                    Dim newItem As FMIPAccomplishmentItem = FMIPAccomplishmentItem.Load(reader)

                    'Add to collection
                    FMIPAccomplishmentList.Add(newItem, newItem.ItemID.ToString)

                Loop
            End Using
        End Using

        Return FMIPAccomplishmentList

    End Function

    ''' <summary>
    ''' Looks up a column name in the open connection's schema for the given table.
    ''' </summary>
    Private Function FieldIsPresent(ByVal tablename As String, ByVal fieldname As String) As Boolean
        Dim bRetVal As Boolean = False
        Dim dt As DataTable
        Dim restrictions(3) As String

        ' The "Columns" restriction array is ordered catalog, schema, table, column, so index 2
        ' limits the result to the given table. The other slots stay Nothing and match anything.
        restrictions(2) = tablename
        dt = CurrentDBConnection.GetSchema("Columns", restrictions)

        ' The comparison uses =, so case sensitivity follows the project's Option Compare setting.
        ' The loop stops at the first match. An unknown table returns an empty schema table, and
        ' the method then returns False.
        For Each dr As DataRow In dt.Rows
            If CStr(dr("COLUMN_NAME")) = fieldname Then bRetVal = True : Exit For
        Next

        Return bRetVal
    End Function

#End Region 'Query Item Lists

#Region "Query Item"

    Public Function GetTSAnnualReportList(ByVal regionCode As String, ByVal fiscalYear As Short) As Collection
        Dim tsAnnualReportList As New Collection
        ' There is no ORDER BY clause, so the collection follows whatever order the database
        ' engine returns. The year is appended at the very end as a numeric literal.
        Dim strSQL As String = "SELECT " &
                                        "TS_AnnualReport.TSAnnualReportID, " &
                                        "TS_AnnualReport.ReservationID, " &
                                        "TS_AnnualReport.ReservationCode, " &
                                        "TS_AnnualReport.FiscalYear, " &
                                        "TS_AnnualReport.TotalAvailableMBM, " &
                                        "TS_AnnualReport.TotalAvailableCDS, " &
                                        "TS_AnnualReport.NetTimberVolumeOffered_MBM, " &
                                        "TS_AnnualReport.NetTimberVolumeSold_MBM, " &
                                        "TS_AnnualReport.GrossTimberVolumeHarvested_MBM, " &
                                        "TS_AnnualReport.TimberValueHarvested, " &
                                        "TS_AnnualReport.TimberAcresHarvested, " &
                                        "TS_AnnualReport.NonTimberValueHarvested_NotMBM, " &
                                        "TS_AnnualReport.VolumeCutInTrespass_MBM, " &
                                        "TS_AnnualReport.ValueCutInTrespass, " &
                                        "TS_AnnualReport.VolumeFreeUsePermits_MBM, " &
                                        "TS_AnnualReport.ValueFreeUsePermits, " &
                                        "TS_AnnualReport.Comments, " &
                                       "Reservations.ForestName, " &
                                        "Regions.RegionCode " &
                            "FROM Regions  " &
                                "INNER JOIN (Agencies  " &
                                 "INNER JOIN (Reservations  " &
                                "INNER JOIN TS_AnnualReport  " &
                                "ON Reservations.ReservationCode = TS_AnnualReport.ReservationCode)  " &
                                "ON Agencies.AgencyID = Reservations.AgencyID)  " &
                                "ON Regions.RegionID = Agencies.RegionID " &
                            "WHERE Regions.RegionCode=? and " &
                                   "TS_AnnualReport.FiscalYear= " & fiscalYear


        Using cmd As OleDbCommand = CurrentDBConnection.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = strSQL
            cmd.Parameters.AddWithValue("?", If(regionCode, String.Empty))

            Using reader As OleDbDataReader = cmd.ExecuteReader()

                Do While reader.Read
                    ' Each report is keyed by its ItemID text. A second row with the same ItemID
                    ' makes Collection.Add throw ArgumentException.
                    Dim newItem As TSAnnualReportItem = TSAnnualReportItem.Load(reader)

                    'Add to collection
                    tsAnnualReportList.Add(newItem, newItem.ItemID.ToString)

                Loop
            End Using

        End Using

        Return tsAnnualReportList
    End Function
#End Region 'Query Item

End Module
