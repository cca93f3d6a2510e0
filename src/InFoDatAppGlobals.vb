''' <summary>
''' This code file is for appointing enumerated values that will be used globally throughout the application regardless of the structure status/state.
''' </summary>
''' <summary>
''' NoMode (-1) has no counterpart in the report or history enums.
''' </summary>
Public Enum FDTSModeType
    NoMode = -1
    Accomplishments = 0
    Inventory = 1
    Requests = 2
    TimberSales = 3
End Enum

''' <summary>
''' Each report type takes its value from the matching mode, so a mode casts straight to its report
''' type. Requests (2) is FDPlanned (2).
''' </summary>
Public Enum FDTSReportType
    FDAccomplishments = FDTSModeType.Accomplishments
    FDInventory = FDTSModeType.Inventory
    FDPlanned = FDTSModeType.Requests
    TSAnnualReport = FDTSModeType.TimberSales
End Enum

''' <summary>
''' Values chain through FDTSReportType back to FDTSModeType, so all three stay aligned.
''' </summary>
Public Enum FDHistoryItemType
    FDAccomplishments = FDTSReportType.FDAccomplishments
    FDInventory = FDTSReportType.FDInventory
    FDPlanned = FDTSReportType.FDPlanned
    TSAnnualReport = FDTSReportType.TSAnnualReport
End Enum

Public Enum FMIPModeType
    NoMode = -1
    Status = 0
    Distributions = 1
    Accomplishments = 2
End Enum

Public Enum HistoryItemType        ' Contains evaluations of both Projects and Project Areas
    Project = 0
    Region = 1
    Accomplishment = 2
End Enum

Public Enum FMIPSegmentType
    RemoteSensing
    ForestMapping
    FieldInventory
    InventoryAnalysis
    ForestHistory
    IRMP
    ManagementPlanning
    EnvironmentalAssessment
End Enum

Public Enum FMIPHistoryContentType
    ProjectDistribution
    RegionDistribution
    Accomplishment
End Enum
