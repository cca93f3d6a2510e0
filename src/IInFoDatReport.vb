'''<summary>
'''Defines the apis for a report of the application.
'''</summary>
Public Interface IInFoDatReport

    ReadOnly Property ReportName As String
    Property ConnectionString As String
    Property RegionCode As String
    Property RegionName As String
    ''' <summary>
    ''' Short, so a year must fit in -32768 to 32767.
    ''' </summary>
    Property ReportYear As Short

    ''' <summary>
    ''' BuildReport and ClearReport are the only actions; the rest are inputs set beforehand.
    ''' </summary>
    Sub BuildReport()
    Sub ClearReport()

End Interface
