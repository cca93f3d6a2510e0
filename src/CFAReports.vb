' Builds one SQL text from templates with bracketed placeholders, fills or drops those
' placeholders according to the report type and region code, and runs it through OleDb on the
' application's shared connection. Each returned row is wrapped in a CFAChartInfoItem and added to
' the returned list. The regional listing gives one grouped row per reservation. The regional
' summary unions rows grouped by trust status with a grand-total row. The fiscal year filter comes
' from InFoDatAppController.CurrentPlanYear when the function runs.
Imports C1.C1Report
Imports System.Data.OleDb

Friend Module CFAReports
    ''' <summary>
    ''' Track Number of Pages in for Report for Pass2 Page numbering
    ''' </summary>
    Public iPageCount As Integer

    ''' <summary>
    ''' Region code that gets special handling. A listing for it covers all regions sorted by region
    ''' name, and a summary for it is left unfiltered by region.
    ''' </summary>
    Private Const centralOffice As String = "0K"

    ''' <summary>
    ''' Run the appropriate query to obtain the information required for a particular report 
    ''' </summary>
    ''' <returns>List of CFA Report Summary items.</returns>
    Public Function GetCFAReportChartInfoList(ByVal regionCode As String, ByVal cfareporttype As ReportType) As CFAReportChartList(Of ICFAReportChartInfoItem)
        ' Filled in reader order. It is returned empty, not Nothing, when the query yields no
        ' rows.
        Dim objReportChartList As New CFAReportChartList(Of ICFAReportChartInfoItem)

        Dim querystring, queryFrom, querySelectCriteria, querygroupby, querySortby As String

        ' text for creating all "lines" of data
        Dim queryFieldsDetail, detailFields, detailGroupBy As String

        ' text for creating summary totals "lines" of data
        Dim summaryFields, summaryGroupBy As String


        ' Whatever replaces [SELECTFIELDS] must end with ", " because the DefaultInfo columns
        ' follow. The trailing comma here requires queryFieldsDetail to come next.
        querystring = "SELECT [SELECTFIELDS] " & _
                        "DefaultInfo.CurrentFiscalYear AS CurrentFiscalYear, " & _
                        "DefaultInfo.CurrentReportingQuarter AS CurrentReportingQuarter, "

        ' DefaultInfo is joined with no ON condition, so its columns are attached to every row.
        ' They therefore also appear in the GROUP BY template.
        queryFrom = "FROM DefaultInfo, (ReservationProgramInfo INNER JOIN ((Regions INNER JOIN Agencies " & _
                    "ON Regions.RegionID = Agencies.RegionID) INNER JOIN Reservations ON Agencies.AgencyID = " & _
                    "Reservations.AgencyID) ON ReservationProgramInfo.ProgramType = Reservations.ProgramType) " & _
                    "INNER JOIN FMIP_CatalogForestAcres ON Reservations.ReservationCode = " & _
                    "FMIP_CatalogForestAcres.ReservationCode "

        ' The plan year is concatenated into the text rather than bound, so only [REGIONWHERE]
        ' adds a "?" marker. Rows with zero or negative forest acres are excluded before grouping.
        querySelectCriteria = "WHERE " & _
                        "FMIP_CatalogForestAcres.ForestAcres >0 and " & _
                        "FMIP_CatalogForestAcres.FiscalYear = " & InFoDatAppController.CurrentPlanYear & _
                        " [REGIONWHERE] "


        ' The replacement for [GROUPBYFIELDS] must list the same non-aggregate expressions as the
        ' SELECT replacement, ending with ", ".
        querygroupby = "GROUP BY [GROUPBYFIELDS] DefaultInfo.CurrentFiscalYear, DefaultInfo.CurrentReportingQuarter "

        querySortby = "ORDER BY [REGIONORDERBY] Reservations.TrustReservation[FORESTORDERBY] "

        ' queryFieldsDetail - All of the fields to be displayed for the detail line.
        queryFieldsDetail = "Count(Reservations.ReservationCode) AS ReservationCount, " & _
                            "Sum(FMIP_CatalogForestAcres.ReservationAcres) AS ReservationAcres, " & _
                            "Sum(FMIP_CatalogForestAcres.ForestAcres) AS ForestAcres, " & _
                            "Sum(FMIP_CatalogForestAcres.TimberedAcres) AS TimberedAcres, " & _
                            "Sum(FMIP_CatalogForestAcres.WoodlandAcres) AS WoodlandAcres, " & _
                            "Sum(FMIP_CatalogForestAcres.NonForestAcres) AS NonforestAcres, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvAcres) AS UnResvAcres, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvAcres) AS ResvAcres, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvACCS) AS UnrvAccs, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvINAC) AS UnrvInac, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvACCS) AS ResvAccs, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvINAC) AS ResvInac, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvAccsTimb) AS UnrvAccsTimb, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvAccsWood) AS UnrvAccsWood, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvInacTimb) AS UnrvInacTimb, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvInacWood) AS UnrvInacWood, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvAccsTimb) AS ResvAccsTimb, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvAccsWood) AS ResvAccsWood, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvInacTimb) AS ResvInacTimb, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvInacWood) AS ResvInacWood, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvAccsTimbComm) AS UnrvAccsTimbComm, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvAccsTimbNcom) AS UnrvAccsTimbNcom, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvAccsWoodComm) AS UnrvAccsWoodComm, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvAccsWoodNcom) AS UnrvAccsWoodNcom, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvInacTimbProd) AS UnrvInacTimbProd, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvInacTimbUnpr) AS UnrvInacTimbUnpr, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvInacWoodProd) AS UnrvInacWoodProd, " & _
                            "Sum(FMIP_CatalogForestAcres.UnrvInacWoodUnpr) AS UnrvInacWoodUnpr, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvAccsTimbProd) AS ResvAccsTimbProd, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvAccsTimbUnpr) AS ResvAccsTimbUnpr, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvAccsWoodProd) AS ResvAccsWoodProd, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvAccsWoodUnpr) AS ResvAccsWoodUnpr, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvInacTimbProd) AS ResvInacTimbProd, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvInacTimbUnpr) AS ResvInacTimbUnpr, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvInacWoodProd) AS ResvInacWoodProd, " & _
                            "Sum(FMIP_CatalogForestAcres.ResvInacWoodUnpr) AS ResvInacWoodUnpr "



        ' Per-reservation columns. ProgramCategory is selected twice under different aliases, so
        ' detailGroupBy repeats it to keep the two lists aligned.
        detailFields = "Regions.RegionCode AS RegionCode, " & _
                        "Regions.RegionName AS RegionName, " & _
                        "Agencies.AgencyCode AS AgencyCode, " & _
                        "Agencies.AgencyName AS AgencyName, " & _
                        "Reservations.ReservationCode AS ReservationCode, " & _
                        "Reservations.ReservationName AS ReservationName, " & _
                        "Reservations.ForestName AS ForestName, " & _
                        "Reservations.TrustReservation AS TrustReservation, " & _
                        "Reservations.State1 AS State1, " & _
                        "Reservations.State2 AS State2, " & _
                        "Reservations.State3 AS State3, " & _
                        "Reservations.ProgramCategory AS ProgramCategory, " & _
                        "Reservations.ProgramType AS Program_Type, " & _
                        "Reservations.ProgramCategory AS Program_Desc, " & _
                        "FMIP_CatalogForestAcres.FiscalYear AS FiscalYear, "


        ' Constant labels give summary rows the same column names as detail rows, so
        ' CFAChartInfoItem can read either kind. ForestName and TrustReservation are left as
        ' placeholders because the main query and subquery fill them differently.
        summaryFields = "'ALL' AS RegionCode, " & _
                        "'ALL REGIONS' AS RegionName, " & _
                        "'ALL' AS AgencyCode, " & _
                        "'ALL AGENCIES' AS AgencyName, " & _
                        "'XXXXXXX' AS ReservationCode, " & _
                        "'ALL RESERVATIONS' AS ReservationName, " & _
                        "[FORESTSELECTOR] AS ForestName, " & _
                        "[SELECTTRUSTINFO] AS TrustReservation, " & _
                        "'STATE1' AS State1, " & _
                        "'STATE2' AS State2, " & _
                        "'STATE3' AS State3, " & _
                        "'ALL CATEGORIES' AS ProgramCategory, " & _
                        "'ALL PROGRAMS' AS Program_Type, " & _
                        "'ALL PROGRAMS' AS Program_Desc, " & _
                        "0000 AS FiscalYear, "

        ' Mirrors detailFields expression for expression, since every non-aggregate selected
        ' column must be grouped.
        detailGroupBy = "Regions.RegionCode, " & _
                        "Regions.RegionName, " & _
                        "Agencies.AgencyCode, " & _
                        "Agencies.AgencyName, " & _
                        "Reservations.ReservationCode, " & _
                        "Reservations.ReservationName, " & _
                        "Reservations.ForestName, " & _
                        "Reservations.TrustReservation, " & _
                        "Reservations.State1, " & _
                        "Reservations.State2, " & _
                        "Reservations.State3, " & _
                        "Reservations.ProgramCategory, " & _
                        "Reservations.ProgramType, " & _
                        "Reservations.ProgramCategory, " & _
                        "FMIP_CatalogForestAcres.FiscalYear, "

        ' Grouping by constants collapses all rows into one group per value of [GROUPBYTRUSTINFO].
        ' TrustReservation yields one row per trust value, while the constant 'All Res' yields a
        ' single total row.
        summaryGroupBy = "'ALL', " & _
                        "'ALL REGIONS', " & _
                        "'ALL', " & _
                        "'ALL AGENCIES', " & _
                        "'XXXXXXX', " & _
                        "'ALL RESERVATIONS', " & _
                        "'ALL FORESTS', " & _
                        "[GROUPBYTRUSTINFO], " & _
                        "'STATE1', " & _
                        "'STATE2', " & _
                        "'STATE3', " & _
                        "'ALL CATEGORIES', " & _
                        "'ALL PROGRAMS', " & _
                        "'ALL PROGRAMS', " & _
                        "0000, "

        Dim regionAndAgencyWhere As String = "AND Regions.RegionCode = ? "
        Dim regionAndAgencyFieldsOrderByGroupBy As String = "Regions.RegionName, "
        Dim regionAndAgencyOrderByGroupBy As String = ", Reservations.ForestName"
        ' Labels each trust-grouped summary row by whether its TrustReservation value is 0.
        Dim forestSelector As String = "IIf(TrustReservation=0,'NON-TRUST FORESTS','TRUST FORESTS')"
        Dim allForestsSelector As String = "'ALL FORESTS'"
        ' The grand-total row reports TrustReservation as 0. Under ORDER BY TrustReservation it
        ' therefore sorts among the rows whose value is 0.
        Dim selectTrustInfoNonTrust As String = "0"
        Dim selectTrustInfoAll As String = "Reservations.TrustReservation"
        Dim trustInfo As String = "'All Res'"
        Dim groupByTrustInfo As String = "Reservations.TrustReservation"

        ' The subquery copy leaves out ORDER BY because a UNION accepts only one ORDER BY, placed
        ' at the end.
        Dim fullQueryString As String = querystring & queryFieldsDetail & queryFrom & querySelectCriteria & querygroupby & querySortby

        Dim fullQueryStringSubQuery As String = querystring & queryFieldsDetail & queryFrom & querySelectCriteria & querygroupby

        ' A report type with no case here skips all replacements. The regex then strips every
        ' placeholder, leaving aggregates grouped only by the DefaultInfo columns across all
        ' regions.
        Select Case cfareporttype
            'Region Specific Listing 
            Case ReportType.CFARegionalListing
                fullQueryString = fullQueryString.Replace("[SELECTFIELDS]", detailFields)
                fullQueryString = fullQueryString.Replace("[GROUPBYFIELDS]", detailGroupBy)
                fullQueryString = fullQueryString.Replace("[FORESTORDERBY]", regionAndAgencyOrderByGroupBy)
                ' With no region code, the listing has no filter and sorts by TrustReservation
                ' then ForestName. The central office code adds RegionName as the first sort key.
                ' Any other code filters to that one region.
                If Not String.IsNullOrEmpty(regionCode) Then
                    If regionCode.Equals(centralOffice) Then
                        fullQueryString = fullQueryString.Replace("[REGIONORDERBY]", regionAndAgencyFieldsOrderByGroupBy)
                    Else
                        fullQueryString = fullQueryString.Replace("[REGIONWHERE]", regionAndAgencyWhere)
                    End If
                End If

            Case ReportType.CFARegionalSummary
                'Region Specific Summary
                fullQueryString = fullQueryString.Replace("[SELECTFIELDS]", summaryFields)
                ' The main summary query groups by the real TrustReservation value and labels each
                ' group as trust or non-trust.
                fullQueryString = fullQueryString.Replace("[FORESTSELECTOR]", forestSelector)
                fullQueryString = fullQueryString.Replace("[SELECTTRUSTINFO]", selectTrustInfoAll)
                fullQueryString = fullQueryString.Replace("[GROUPBYFIELDS]", summaryGroupBy)
                fullQueryString = fullQueryString.Replace("[GROUPBYTRUSTINFO]", groupByTrustInfo)

                ' The subquery uses the same summary template, but with constant forest and trust
                ' values, so it returns a single total row.
                fullQueryStringSubQuery = fullQueryStringSubQuery.Replace("[SELECTFIELDS]", summaryFields)
                fullQueryStringSubQuery = fullQueryStringSubQuery.Replace("[FORESTSELECTOR]", allForestsSelector)
                fullQueryStringSubQuery = fullQueryStringSubQuery.Replace("[SELECTTRUSTINFO]", selectTrustInfoNonTrust)
                fullQueryStringSubQuery = fullQueryStringSubQuery.Replace("[GROUPBYFIELDS]", summaryGroupBy)
                fullQueryStringSubQuery = fullQueryStringSubQuery.Replace("[GROUPBYTRUSTINFO]", trustInfo)

                ' Both halves of the union get the filter, so the totals cover the same rows as
                ' the trust groups.
                If Not String.IsNullOrEmpty(regionCode) AndAlso Not regionCode.Equals(centralOffice) Then
                    fullQueryString = fullQueryString.Replace("[REGIONWHERE]", regionAndAgencyWhere)
                    fullQueryStringSubQuery = fullQueryStringSubQuery.Replace("[REGIONWHERE]", regionAndAgencyWhere)
                End If

                ' Drops the trailing ORDER BY text by length. For example, with querySortby "ORDER
                ' BY  Reservations.TrustReservation " its unreplaced form is removed whole, then
                ' the subquery and a new ORDER BY are appended. UNION also removes any duplicate
                ' rows.
                fullQueryString = String.Format("{0} UNION {1} ORDER BY TrustReservation", fullQueryString.Substring(0, fullQueryString.Length - querySortby.Length), fullQueryStringSubQuery)

        End Select

        ' Removes unfilled placeholders such as [REGIONWHERE] when no filter applies. Nothing else
        ' in the text is bracketed, so only placeholders match.
        fullQueryString = System.Text.RegularExpressions.Regex.Replace(fullQueryString, "\[\w+\]", "")

        Using command As OleDbCommand = InFoDatAppController.CurrentDBConnection.CreateCommand
            command.CommandType = CommandType.Text
            command.CommandText = fullQueryString
            ' Counts occurrences as removed length divided by pattern length. A filtered summary
            ' has the text twice: (n − (n − 2·27)) \ 27 = 2. A filtered listing yields 1, and no
            ' filter yields 0.
            Dim regionParameterCount As Integer = (fullQueryString.Length - fullQueryString.Replace(regionAndAgencyWhere, "").Length) \ regionAndAgencyWhere.Length
            For parameterIndex As Integer = 1 To regionParameterCount
                ' OleDb binds "?" markers by position, so each marker gets its own copy of
                ' regionCode in order. The parameter name has no effect on binding.
                command.Parameters.AddWithValue("@RegionCode", regionCode)
            Next
            Using reader As OleDbDataReader = command.ExecuteReader()

                While reader.Read
                    ' Each row becomes an item built straight from the open reader. The item must
                    ' read its columns before the next Read call moves the reader on.
                    Dim reportInfoItem As New CFAChartInfoItem(reader)
                    objReportChartList.Add(reportInfoItem)
                End While
            End Using
        End Using

        Return objReportChartList
    End Function

   
End Module
