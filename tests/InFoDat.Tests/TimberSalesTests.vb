Imports InFoDat

Public Class TimberSalesTests

    <Fact>
    Public Sub ListShowsTheRegionsAnnualReportsForTheYear()
        Using list As New FDTSViews(MakeDataFiles(), FDTSModeType.TimberSales)
            Assert.Equal({"Cedar River", "Elk Valley"}, list.Forests.OrderBy(Function(f) f))
            Assert.Equal({"26000", "$5,200,000", "1800"}, list.Row("Cedar River").Skip(2).Take(3))
        End Using
    End Sub

    <Fact>
    Public Sub EditSavesTheChangedValuesAndAClearedBoxAsZero()
        Using list As New FDTSViews(MakeDataFiles(), FDTSModeType.TimberSales)
            list.Edit("Elk Valley")
            list.Box("Value1TextBox").Text = ""
            list.Box("Value3TextBox").Text = "410"
            list.OK()
            Assert.Equal({"0", "$630,000", "410"}, list.Row("Elk Valley").Skip(2).Take(3))
        End Using
    End Sub

    <Fact>
    Public Sub AddInsertsAReportForTheChosenForest()
        Using list As New FDTSViews(MakeDataFiles(), FDTSModeType.TimberSales)
            list.Add(New TSAnnualReportItem("NW", 2015))
            list.Find(Of ComboBox)("ForestComboBox").SelectedValue = "EV02"
            list.Box("Value1TextBox").Text = "900"
            list.Box("Value2TextBox").Text = "45000"
            list.OK()
            Assert.Equal({"Cedar River", "Elk Valley", "Stone Creek"}, list.Forests.OrderBy(Function(f) f))
            Assert.Equal({"900", "$45,000"}, list.Row("Stone Creek").Skip(2).Take(2))
        End Using
    End Sub

    <Fact>
    Public Sub RemoveDeletesTheSelectedReport()
        Using list As New FDTSViews(MakeDataFiles(), FDTSModeType.TimberSales)
            list.Remove("Cedar River")
            Assert.Equal({"Elk Valley"}, list.Forests)
        End Using
    End Sub

    <Fact>
    Public Sub NationalSummaryTotalsEachRegion()
        Dim text As String = ReportText("TS02NationalSummary")
        Assert.Matches("\| Northwest Region +\| +30,200 \| +\$5,830,000 \| +2,200 \|", text)
        Assert.Matches("\| Southwest Region +\| +1,400 \| +\$150,000 \| +250 \|", text)
        Assert.Matches("REPORT TOTALS[^\n]*\n\| +\| +31,600 \| +\$5,980,000 \| +2,450 \|", text)
    End Sub

End Class
