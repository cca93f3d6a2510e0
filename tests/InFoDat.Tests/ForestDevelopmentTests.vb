Imports System.Reflection
Imports InFoDat

Public Class ForestDevelopmentTests

    ''' <summary>
    ''' Each mode lists only rows for region NW and the plan year, and Requests holds a different
    ''' set of forests. Column 1 is the forest name; column 2 is TPA in Accomplishments and a number
    ''' in Inventory.
    ''' </summary>
    <Fact>
    Public Sub EachModeListsTheRegionsEntriesForTheYear()
        Dim store As String = MakeDataFiles()
        Using list As New FDTSViews(store, FDTSModeType.Accomplishments)
            Assert.Equal({"Cedar River", "Elk Valley"}, list.Forests)
            Assert.Equal("TPA", list.Row("Elk Valley")(2))
        End Using
        Using list As New FDTSViews(store, FDTSModeType.Inventory)
            Assert.Equal({"Cedar River", "Elk Valley"}, list.Forests)
            Assert.Equal("1200", list.Row("Cedar River")(2))
        End Using
        Using list As New FDTSViews(store, FDTSModeType.Requests)
            Assert.Equal({"Blue Lake", "Cedar River"}, list.Forests)
        End Using
    End Sub

    ''' <summary>
    ''' Value1 becomes the amount shown as $9,500 in column 3, while column 2 keeps the funding
    ''' source TPA.
    ''' </summary>
    <Theory>
    <InlineData(FDTSModeType.Requests, "Blue Lake")>
    <InlineData(FDTSModeType.Accomplishments, "Elk Valley")>
    Public Sub EditSavesTheNewValueAndKeepsTheFundingSource(mode As FDTSModeType, forest As String)
        Using list As New FDTSViews(MakeDataFiles(), mode)
            list.Edit(forest)
            list.Box("Value1TextBox").Text = "9500"
            list.OK()
            Assert.Equal({"TPA", "$9,500"}, list.Row(forest).Skip(2).Take(2))
        End Using
    End Sub

    <Fact>
    Public Sub AddInsertsAnEntryForTheChosenForest()
        Using list As New FDTSViews(MakeDataFiles(), FDTSModeType.Accomplishments)
            ' A new item for the region and year opens in the edit view as the add action would
            ' open it.
            list.Add(New FDAccomplishmentItem("NW", 2015))
            ' The forest combo is keyed by reservation code, and EV02 is listed as Stone Creek.
            list.Find(Of ComboBox)("ForestComboBox").SelectedValue = "EV02"
            list.Find(Of ComboBox)("FundingSourceComboBox").SelectedValue = "OTH"
            list.Box("Value1TextBox").Text = "5000"
            list.Box("Value6TextBox").Text = "Mulching"
            list.OK()
            Assert.Equal({"Cedar River", "Elk Valley", "Stone Creek"}, list.Forests)
            Assert.Equal({"Stone Creek", "OTH", "$5,000"}, list.Row("Stone Creek").Skip(1).Take(3))
            ' Value6's text lands in column 8 of the row.
            Assert.Equal("Mulching", list.Row("Stone Creek")(8))
        End Using
    End Sub

    <Fact>
    Public Sub RemoveDeletesTheSelectedEntry()
        Using list As New FDTSViews(MakeDataFiles(), FDTSModeType.Requests)
            ' Remove takes the Yes path directly, so no confirmation dialog is involved.
            list.Remove("Blue Lake")
            Assert.Equal({"Cedar River"}, list.Forests)
        End Using
    End Sub

    <Fact>
    Public Sub NotNumericValueIsClearedWithAMessageAndABlankBoxIsAccepted()
        Using list As New FDTSViews(MakeDataFiles(), FDTSModeType.Inventory)
            list.Edit("Cedar River")
            For Each name As String In {"Value1TextBox", "Value6TextBox"}
                list.Box(name).Text = "12a"
                ' Leaving a box that holds 12a clears it and shows a message; the first and sixth
                ' value boxes both check this way.
                list.LeaveBox(name)
                Assert.Equal("", list.Box(name).Text)
            Next
            Assert.Equal({"Value not numeric. Valued cleared", "Value not numeric. Valued cleared"}, list.Messages)
            ' A blank box raises no message on OK and is stored as 0.
            list.Box("Value3TextBox").Text = ""
            list.OK()
            ' Columns 2 to 4 hold values 1 to 3: 1 and 3 were emptied and show 0, while 2 keeps
            ' 800. Column 7 shows the cleared Value6 as 0.
            Assert.Equal({"0", "800", "0"}, list.Row("Cedar River").Skip(2).Take(3))
            Assert.Equal("0", list.Row("Cedar River")(7))
        End Using
    End Sub

    ''' <summary>
    ''' group must match a group row or group totals line from the data files, and total must follow
    ''' the REPORT TOTALS line.
    ''' </summary>
    <Theory>
    <InlineData("FD01RegionAccomplishments", "Elk Valley Reservation TOTALS[^\n]*\n\| +\| +\$8,000\.0 \| +60 \|", "\| +\| +\$28,000\.0 \| +210 \|")>
    <InlineData("FD02RegionInventory", "\(EV01\)[^\n]*\n\| +400 \| +300 \| +60 \|", "\| +1,600 \| +1,100 \| +210 \|")>
    <InlineData("FD03RegionRequests", "Blue Lake Reservation TOTALS[^\n]*\n\| +\| +\$9,000 \| +\$5,000 \|", "\| +\| +\$34,000 \| +\$17,000 \|")>
    <InlineData("FD04NationalAccomplishments", "\n\| Northwest +\| +2 \| +\$28,000 \|", "\| +\| +2 \| +\$28,000 \| +210 \|")>
    <InlineData("FD05NationalInventory", "\n\| Northwest +\| +2 \| +1,600 \| 1,100 \|", "\| +\| +2 \| +1,600 \| 1,100 \|")>
    <InlineData("FD06NationalRequests", "\n\| Northwest +\| +\$34,000 \| +\$17,000 \|", "\| +\| +\$34,000 \| +\$17,000 \|")>
    Public Sub ReportListsTheSampleRowsGroupedAndTotalled(report As String, group As String, total As String)
        Dim text As String = ReportText(report)
        Assert.Matches(group, text)
        Assert.Matches("REPORT TOTALS[^\n]*\n" & total, text)
    End Sub

End Class

''' <summary>
''' A list view for the sample region and year on a shown form, with the edit view under it, joined as the
''' tab states join them; dialogs the views open are answered (and their text kept) by a timer.
''' </summary>
Friend Class FDTSViews
    Implements IDisposable

    Private ReadOnly Store As String
    Private ReadOnly Mode As FDTSModeType
    ''' <summary>
    ''' The host form is shown so the views are created and laid out as on screen.
    ''' </summary>
    Private ReadOnly Host As New Form With {.Width = 1200, .Height = 800}
    Private WithEvents Answerer As New Timer With {.Interval = 50}
    Private List As FDActionListView
    ''' <summary>
    ''' WithEvents lets the saved event rebuild the list.
    ''' </summary>
    Private WithEvents EditView As FDActionEditView
    Public ReadOnly Messages As New List(Of String)

    Public Sub New(store As String, mode As FDTSModeType)
        Me.Store = store
        Me.Mode = mode
        Host.Show()
        Answerer.Start()
        ' The list is built only after the host is shown and the timer runs.
        Reload()
    End Sub

    Private ReadOnly Property Connection As String
        Get
            Return ConnectionStringFor(Store)
        End Get
    End Property

    Private Sub Reload()
        ' The old list is disposed before a fresh one is made, so Rows always reads a list loaded
        ' from the store.
        If List IsNot Nothing Then List.Dispose()
        ' Docking at the top keeps the list above the edit view, which docks at the bottom.
        List = New FDActionListView With {.CurrentDBConnection = Connection, .CurrentPlanYear = 2015, .RegionCode = "NW", .ReportMode = Mode, .Dock = DockStyle.Top}
        Host.Controls.Add(List)
        Application.DoEvents()
    End Sub

    Private ReadOnly Property Rows As IEnumerable(Of ListViewItem)
        Get
            Return Find(Of ListView)("ListViewFDActionList", List).Items.Cast(Of ListViewItem)()
        End Get
    End Property

    Public ReadOnly Property Forests As String()
        Get
            ' Column 1 holds the forest name in every mode.
            Return Rows.Select(Function(r) r.SubItems(1).Text).ToArray()
        End Get
    End Property

    Public Function Row(forest As String) As String()
        Return Rows.First(Function(r) r.SubItems(1).Text = forest).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()
    End Function

    Private Function Selected(forest As String) As IFDAnnualReportItem
        ' Selecting the row sets SelectedActionItem on the list view, which is read right after.
        Rows.First(Function(r) r.SubItems(1).Text = forest).Selected = True
        Return List.SelectedActionItem
    End Function

    Public Sub Edit(forest As String)
        Add(Selected(forest))
    End Sub

    Public Sub Add(item As IFDAnnualReportItem)
        ' ReportMode is taken from the item, so an added accomplishment item opens in
        ' accomplishments mode.
        EditView = New FDActionEditView(item) With {.CurrentDBConnection = Connection, .CurrentPlanYear = 2015, .RegionCode = "NW", .ReportMode = item.ItemType, .Dock = DockStyle.Bottom}
        Host.Controls.Add(EditView)
        Application.DoEvents()
    End Sub

    ''' <summary>Removes as the tab states do after the user answers Yes.</summary>
    Public Sub Remove(forest As String)
        Dim item As IFDAnnualReportItem = Selected(forest)
        ' CurrentDBConnection is set by reflection on the item's own type, pointing it at the test
        ' store before Save deletes the row.
        item.GetType().GetProperty("CurrentDBConnection").SetValue(item, Connection)
        item.Remove()
        item.Save()
        Reload()
    End Sub

    Public Function Find(Of T As Control)(name As String, Optional within As Control = Nothing) As T
        ' With no container given, the search runs in the current edit view; Single needs exactly
        ' one match.
        Return CType(If(within, EditView).Controls.Find(name, True).Single(), T)
    End Function

    Public Function Box(name As String) As TextBox
        Return Find(Of TextBox)(name)
    End Function

    Public Sub LeaveBox(name As String)
        ' Here the check runs on lost focus, so OnLostFocus is invoked through reflection instead
        ' of OnLeave.
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Box(name), {EventArgs.Empty})
    End Sub

    Public Sub OK()
        Find(Of Button)("OKEntryButton").PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A saved entry rebuilds the list from the store, as the tab states do.
    ''' </summary>
    Private Sub EditView_ActionItemSaved(sender As Object, e As EventArgs) Handles EditView.ActionItemSaved
        Reload()
    End Sub

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
            Messages.AddRange(DialogTexts(dialog))
            ' Dialogs are closed without a chosen result, whatever buttons they carry.
            dialog.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Dispose()
        Host.Dispose()
    End Sub

End Class
