Imports InFoDat

Public Class ReportTests

    <Fact>
    Public Sub RegionReportTurnsNullsIntoZerosAndTotalsTheRegion()
        Dim lines As String() = Build("TS01RegionDetail")
        ' EV01 has no non-timber value: IIf(IsNull(...),0,...) shows it as $0.00.
        Assert.Matches("Elk Valley Reservation \(EV01\) +\| +4,200 \| +\$630,000\.00 \|.*\| +\$0\.00 \|", LineWith(lines, "(EV01)"))
        ' LineAfter reads the line right below the REPORT TOTALS caption, so the totals row has an
        ' empty first column followed by the acreage and dollar sums of the region's rows.
        Assert.Matches("^\| +\| +30,200 \| +\$5,830,000\.00 \|", LineAfter(lines, "REPORT TOTALS"))
        ' No trace of RR01 may appear anywhere in the joined output, so any row carrying that code
        ' must be left out of this region's report.
        Assert.DoesNotContain("RR01", String.Join(vbLf, lines))
    End Sub

    <Fact>
    Public Sub NationalReportTotalsEachRegionGroup()
        Dim lines As String() = Build("FMIP06RegionDistributions")
        Assert.Matches("2015 \| +2 \| +3/16/2015 \| +\$25,000 \| Second distribution", LineWith(lines, "Second distribution"))
        Assert.Matches("\$85,000", LineWith(lines, "Northwest TOTALS"))
        Assert.Matches("\$30,000", LineWith(lines, "Southwest TOTALS"))
        Assert.Matches("\$115,000", LineWith(lines, "REPORT TOTALS"))
    End Sub

    <Fact>
    Public Sub CrosstabReportShowsPivotedAmounts()
        Dim lines As String() = Build("FMIP03ProjectRequests")
        Assert.DoesNotContain("#Error", String.Join(vbLf, lines))
        ' Cedar River 2016: Remote sensing 5,000/2,000, mapping empty, field inventory 12,000/4,000.
        Assert.Matches("Cedar River +\| 2016 \| +T \| +\$5,000 \| +\$2,000 \| +\$0 \| +\$0 \| +\$12,000 \| +\$4,000 \|", LineWith(lines, "| 2016 |", "Cedar River"))
        ' The group total is the line right below the Cedar River TOTALS caption. Its first
        ' amount, $10,500, against $5,000 on the 2016 row alone, means the reservation's other
        ' rows add $5,500.
        Assert.Matches("^\| +\| +\| +\| +\$10,500 \| +\$4,500 \| +\$0 \| +\$0 \| +\$15,000 \| +\$5,500 \|", LineAfter(lines, "Cedar River TOTALS"))
    End Sub

    Private Shared Function Build(report As String) As String()
        ' Splitting on vbLf with StringSplitOptions.None keeps empty lines, so positions match the
        ' text and LineAfter can step to the next entry. A carriage return before each LF would
        ' stay at the end of the lines.
        Return ReportText(report).Split({vbLf}, StringSplitOptions.None)
    End Function

    Private Shared Function LineWith(lines As String(), ParamArray parts As String()) As String
        ' A line matches only when it holds every part. First throws when no line matches, so a
        ' missing row fails the test with an exception.
        Return lines.First(Function(l) parts.All(Function(p) l.Contains(p)))
    End Function

    Private Shared Function LineAfter(lines As String(), part As String) As String
        ' When no line contains part, FindIndex gives -1 and the index becomes 0, the first line
        ' of the report.
        Return lines(Array.FindIndex(lines, Function(l) l.Contains(part)) + 1)
    End Function

End Class
