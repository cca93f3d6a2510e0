''' <summary>
''' Defines the application's shared state and top-level commands: the context, the main form, the
''' region list, and the current region, fiscal year, fiscal quarter and reservation list. Callers
''' read the selected region and report period through read-only properties and change them only
''' through the two Assign methods. It also exposes user and unsaved-data flags, opening and closing
''' a data source, and commands for the options, about, logon, logoff and state UI.
''' </summary>
Public Interface IStateApplication
    ReadOnly Property Title() As String
    ReadOnly Property StateContext() As IInFoDatApplicationContext
    ReadOnly Property StateForm() As IMainForm

    Property RegionSelectionList As IRegionList
    ReadOnly Property SelectedRegion() As IRegionListItem
    ReadOnly Property RegionIsSelected() As Boolean

    ReadOnly Property SelectedFiscalYear() As Integer
    ReadOnly Property SelectedFiscalQuarter() As Integer

    ReadOnly Property SelectedReservationList() As IReservationList
    ReadOnly Property UserIsSystemAdministrator() As Boolean
    ReadOnly Property UserIsAuthenticated() As Boolean
    ReadOnly Property HasUnsavedData() As Boolean


    Sub OpenDataSource(dataSourceFile As String)
    Sub CloseDataSource()

    Sub AssignSelectedRegion(newSelectedRegion As IRegionListItem)

    Sub AssignSelectedReportPeriod(fiscalYear As Integer, fiscalQuarter As Integer)


    Sub ShowOptionsForm()
    Sub ShowAboutForm()
    Sub LogOn()
    Sub LogOff()
    Sub UpdateApplicationStateUI()
End Interface
