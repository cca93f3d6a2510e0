''' <summary>
''' Numbers eight report kinds 0 to 7, CFA or status, regional or national.
''' </summary>
Public Enum ReportType
    CFARegionalListing = 0
    CFARegionalSummary = 1
    CFANationalListing = 2
    CFANationalSummary = 3
    StatusRegionalListing = 4
    StatusNationalListing = 5
    StatusNationalSummary = 6
    StatusNationalGPRA = 7
End Enum
