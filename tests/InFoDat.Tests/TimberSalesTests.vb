Imports InFoDat

Public Class TimberSalesTests

    <Fact>
    Public Sub ListShowsTheRegionsAnnualReportsForTheYear()
        Using list As New FDTSViews(MakeDataFiles(), FDTSModeType.TimberSales)
            ' Sorting both sides makes the check independent of the order in which the list shows
            ' its rows.
            Assert.Equal({"Cedar River", "Elk Valley"}, list.Forests.OrderBy(Function(f) f))
            ' Skip(2) passes over the row's first two columns, and the next three are the report's
            ' values, with the second one shown as currency.
            Assert.Equal({"26000", "$5,200,000", "1800"}, list.Row("Cedar River").Skip(2).Take(3))
        End Using
    End Sub

    <Fact>
    Public Sub EditSavesTheChangedValuesAndAClearedBoxAsZero()
        Using list As New FDTSViews(MakeDataFiles(), FDTSModeType.TimberSales)
            list.Edit("Elk Valley")
            ' An emptied box is expected to be saved as zero rather than rejected, so the row then
            ' reads "0" in the first value column.
            list.Box("Value1TextBox").Text = ""
            list.Box("Value3TextBox").Text = "410"
            list.OK()
            Assert.Equal({"0", "$630,000", "410"}, list.Row("Elk Valley").Skip(2).Take(3))
        End Using
    End Sub

    <Theory>
    <InlineData("TS", "Elk Valley", "4200")>
    <InlineData("FD", "Cedar River", "1200")>
    Public Sub DeclinedSaveLeavesTheStoredValuesAndAGroupedNumberIsStoredWhole(tab As String, forest As String, stored As String)
        ' Goes through logon, period and region choice as a user would, so the tab's panels show
        ' the 2015 sample rows.
        Using app As New StartedApp()
            app.LogOn("admin", "admin2015")
            app.SetPeriod(2015)
            app.ChooseRegion()
            ' On the FD tab the inventory toggle must be clicked before its action list holds the
            ' forests' rows.
            If tab = "TS" Then app.SelectTab(Of StateMainFormTimberSales)() Else app.SelectTab(Of StateMainFormForestDevelopment)() : app.Click("RibbonToggleButtonFDInventory")
            Dim panel As Func(Of String, Control) = Function(name) CType(StartedApp.Part(app.Main, tab & name), Control)
            Dim rows As Func(Of IEnumerable(Of ListViewItem)) = Function() panel("ActionsListPanel").Controls.Find("ListViewFDActionList", True).OfType(Of ListView)().Single().Items.Cast(Of ListViewItem)()
            ' Re-selects the forest's row and reopens the editor on each call, so the second call
            ' reads whatever the store holds after the cancel.
            Dim edit As Func(Of TextBox) = Function()
                                               rows().First(Function(r) r.SubItems(1).Text = forest).Selected = True
                                               app.Click("RibbonButton" & tab & "ActionEdit")
                                               Return panel("ActionEditPanel").Controls.Find("Value1TextBox", True).OfType(Of TextBox)().Single()
                                           End Function
            Dim box As TextBox = edit()
            box.Text = "1"
            panel("ActionEditPanel").Controls.Find("CancelEntryButton", True).OfType(Of Button)().Single().PerformClick()
            ' Cancelling with a changed box raises exactly this one save prompt, and the value
            ' read back next shows the change was not saved.
            Assert.Equal({"Data Changed but not saved. Do you want to save?"}, app.Messages)
            box = edit()
            Assert.Equal(stored, box.Text)
            box.Text = "1,500"
            panel("ActionEditPanel").Controls.Find("OKEntryButton", True).OfType(Of Button)().Single().PerformClick()
            ' Lets pending UI work refresh the list before its rows are read.
            Application.DoEvents()
            Assert.Equal("1500", rows().First(Function(r) r.SubItems(1).Text = forest).SubItems(2).Text)
            ' There is still only the earlier prompt, so saving with OK raised no dialog of its
            ' own.
            Assert.Single(app.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub AddInsertsAReportForTheChosenForest()
        Using list As New FDTSViews(MakeDataFiles(), FDTSModeType.TimberSales)
            list.Add(New TSAnnualReportItem("NW", 2015))
            ' SelectedValue picks the forest by its key rather than by the name the combo shows.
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
        ' Northwest adds the sample's two forests: 26,000 + 4,200 = 30,200 and $5,200,000 +
        ' $630,000 = $5,830,000.
        Assert.Matches("\| Northwest +\| +30,200 \| +\$5,830,000 \| +2,200 \|", text)
        Assert.Matches("\| Southwest +\| +1,400 \| +\$150,000 \| +250 \|", text)
        ' The totals row adds both regions: 30,200 + 1,400 = 31,600, $5,830,000 + $150,000 =
        ' $5,980,000 and 2,200 + 250 = 2,450.
        Assert.Matches("REPORT TOTALS[^\n]*\n\| +\| +31,600 \| +\$5,980,000 \| +2,450 \|", text)
    End Sub

End Class
