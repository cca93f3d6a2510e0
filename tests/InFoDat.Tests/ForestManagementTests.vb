Imports System.Reflection
Imports System.Windows.Forms
Imports C1.Win.C1Ribbon
Imports InFoDat

Public Class ForestManagementTests

    ''' <summary>
    ''' The status view for a reservation and component shows the plan years, volume and the two
    ''' survey years. Each need appears as group, year, available and needed.
    ''' </summary>
    <Fact>
    Public Sub StatusShowsTheComponentsVolumesYearsAndNeeds()
        Using tab As New FmipTab()
            Dim view As Control = tab.OpenStatus("Cedar River", "Timberland")
            Assert.Equal({"CR01", "Cedar River Reservation", "2010", "2020", "1,250.50", "2012", "2009"},
                         {"ReservationCodeLabel", "ReservationNameLabel", "PlanPeriodStartYearTextBox", "PlanPeriodEndYearTextBox", "CommercialVolumeTextBox", "RemoteSensingTextBox", "ForestHistoryTextBox"}.Select(Function(n) Find(Of Control)(view, n).Text))
            Assert.Equal({"Remote Sensing 2016 5000 2000", "Remote Sensing 2017 5500 2500", "Field Inventory 2016 12000 4000", "Forest Management Plan 2016 8000 0"}, Needs(view))
        End Using
    End Sub

    <Fact>
    Public Sub NeedsAddedEditedAndRemovedAreSavedWithTheStatusOnOK()
        Using tab As New FmipTab()
            Dim view As Control = tab.OpenStatus("Cedar River", "Timberland")
            Find(Of TextBox)(view, "PlanPeriodEndYearTextBox").Text = "2025"
            Find(Of TextBox)(view, "ForestHistoryTextBox").Text = "n/a"
            Dim list As ListView = Find(Of ListView)(view, "AllSegmentNeedsListView")
            ' Answers go to dialogs one per timer tick, in order. The first selects category 4 in
            ' the segment dialog, the second clicks its OK, and the third fills the need dialog
            ' that follows.
            tab.Answers.Enqueue(Sub(d) CType(d, SelectNeedSegment).CategoryListBox.SelectedIndex = 4)
            tab.Answers.Enqueue(Fill("OK"))
            tab.Answers.Enqueue(Fill("OK", "NeedYearTextBox", "2018", "AvailableFundsTextBox", "700", "NeededFundsTextBox", "300"))
            Find(Of Button)(view, "FMIPNeedAddButton").PerformClick()
            ' Edit acts on the selected row; the first row is the first remote sensing need, whose
            ' available funds become 5100.
            list.Items(0).Selected = True
            tab.Answers.Enqueue(Fill("OK", "AvailableFundsTextBox", "5100"))
            Find(Of Button)(view, "FMIPNeedEditButton").PerformClick()
            ' Index 3 is the forest management plan need; it is removed with no answer queued.
            list.Items(3).Selected = True
            Find(Of Button)(view, "FMIPNeedRemoveButton").PerformClick()
            ' OK saves the status and the changed needs together and clears the entry panel.
            Find(Of Button)(view, "OKButton").PerformClick()
            Assert.Empty(tab.Form.FMIPEntryPanel.Controls)
            ' Switching to another component and back reloads the view from the store, so the
            ' checks read saved values.
            tab.Choose(tab.Form.FMIPComponentSelector, "Woodland")
            view = tab.OpenStatus("Cedar River", "Timberland")
            ' The history text n/a comes back as 0.
            Assert.Equal({"2025", "0"}, {Find(Of TextBox)(view, "PlanPeriodEndYearTextBox").Text, Find(Of TextBox)(view, "ForestHistoryTextBox").Text})
            Assert.Equal({"Remote Sensing 2016 5100 2000", "Remote Sensing 2017 5500 2500", "Field Inventory 2016 12000 4000", "Forest History 2018 700 300"}, Needs(view))
        End Using
    End Sub

    <Fact>
    Public Sub StatusOfAYearWithoutItsRowOpensBlankAndOKStoresIt()
        ' The year 2016 has no status row, so the view opens with a blank start year and zero
        ' volume; OK then creates the row.
        Using tab As New FmipTab(2016)
            Dim view As Control = tab.OpenStatus("Cedar River", "Timberland")
            Assert.Equal({"", "0.00"}, {Find(Of TextBox)(view, "PlanPeriodStartYearTextBox").Text, Find(Of TextBox)(view, "CommercialVolumeTextBox").Text})
            Find(Of TextBox)(view, "PlanPeriodStartYearTextBox").Text = "2016"
            Find(Of Button)(view, "OKButton").PerformClick()
            tab.Choose(tab.Form.FMIPComponentSelector, "Woodland")
            view = tab.OpenStatus("Cedar River", "Timberland")
            Assert.Equal("2016", Find(Of TextBox)(view, "PlanPeriodStartYearTextBox").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ProjectDistributionsAreListedAddedEditedAndRemoved()
        Using tab As New FmipTab()
            tab.Press(New SelectFMIPModeCommand(tab.State, FMIPModeType.Distributions))
            ' In distributions mode, columns 1 to 5 are forest, component, category, year and
            ' amount.
            Assert.Equal({"Cedar River Timberland Field Inventory 2015 $12,000", "Cedar River Timberland Remote Sensing 2015 $5,000", "Elk Valley Woodland Forest Management Plan 2015 $8,000"}, tab.Rows(1, 5))
            Dim edit As Control = tab.Open(New FMIPHistoryEditCommand(tab.State), "Elk Valley")
            Find(Of TextBox)(edit, "Value4TextBox").Text = "6500"
            tab.OK(edit)
            Dim add As Control = tab.Open(New FMIPHistoryAddCommand(tab.State))
            ' Only forest, category, amount and name are set; the new row shows Timberland and $0
            ' for the two other amounts.
            Find(Of ComboBox)(add, "ForestComboBox").SelectedValue = "EV02"
            Find(Of ComboBox)(add, "CategoryComboBox").SelectedValue = "Fld_Inv"
            Find(Of TextBox)(add, "Value2TextBox").Text = "3000"
            Find(Of TextBox)(add, "ProjectNameTextBox").Text = "Plots"
            tab.OK(add)
            ' Skip(2) keeps the last two listed rows: the edited Elk Valley row with $6,500 and
            ' the added one.
            Assert.Equal({"Elk Valley Woodland Forest Management Plan 2015 $8,000 $0 $6,500", "Stone Creek Timberland Field Inventory 2015 $3,000 $0 $0"}, tab.Rows(1, 7).Skip(2))
            ' Yes is queued for the removal confirmation.
            tab.Answers.Enqueue(Fill("Yes"))
            tab.Open(New FMIPHistoryRemoveCommand(tab.State), "Cedar River")
            ' The first Cedar River row is gone and the second remains.
            Assert.Equal({"Cedar River", "Elk Valley", "Stone Creek"}, tab.Rows(1, 1))
        End Using
    End Sub

    <Fact>
    Public Sub ForestWithoutClassesIsAddedWithTheClassBoxOff()
        Using tab As New FmipTab()
            Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & tab.Store)
                connection.Open()
                ' Deleting the status details of EV02 leaves that forest with no management
                ' classes.
                Call New Mono.Data.Sqlite.SqliteCommand("DELETE FROM FMIP_StatusDetails WHERE ReservationCode = 'EV02'", connection).ExecuteNonQuery()
            End Using
            tab.Press(New SelectFMIPModeCommand(tab.State, FMIPModeType.Accomplishments))
            Dim add As Control = tab.Open(New FMIPHistoryAddCommand(tab.State))
            Find(Of ComboBox)(add, "ForestComboBox").SelectedValue = "EV02"
            ' With no classes the management combo is disabled, yet the entry still saves.
            Assert.False(Find(Of ComboBox)(add, "ManagementComboBox").Enabled)
            Find(Of TextBox)(add, "ProjectNameTextBox").Text = "Plots"
            tab.OK(add)
            Assert.Contains("Stone Creek", tab.Rows(1, 1))
        End Using
    End Sub

    <Fact>
    Public Sub DeclinedSaveLeavesTheStoredValuesAndAGroupedNumberIsStoredWhole()
        Using tab As New FmipTab()
            tab.Press(New SelectFMIPModeCommand(tab.State, FMIPModeType.Distributions))
            Dim edit As Control = tab.Open(New FMIPHistoryEditCommand(tab.State), "Elk Valley")
            Find(Of TextBox)(edit, "Value2TextBox").Text = "1"
            ' Cancel after an edit asks whether to save. The timer closes the prompt without Yes,
            ' so nothing is written and the reopened view still shows 8000.
            Find(Of Button)(edit, "CancelEntryButton").PerformClick()
            Assert.Contains("Data Changed but not saved. Do you want to save?", tab.Messages)
            edit = tab.Open(New FMIPHistoryEditCommand(tab.State), "Elk Valley")
            Assert.Equal("8000", Find(Of TextBox)(edit, "Value2TextBox").Text)
            ' Group separators are accepted: 1,500 is stored whole and listed as $1,500.
            Find(Of TextBox)(edit, "Value2TextBox").Text = "1,500"
            tab.OK(edit)
            Assert.Equal("Elk Valley Woodland Forest Management Plan 2015 $1,500", tab.Rows(1, 5).Last())
        End Using
    End Sub

    <Fact>
    Public Sub RefusedSwitchPressesTheToggleOfTheRegionalListAgain()
        Using tab As New FmipTab()
            ' Ribbon toggles are found by the RibbonToggleButtonFMIP prefix plus the mode name.
            Dim toggle As Func(Of String, RibbonToggleButton) = Function(name) CType(StartedApp.Part(tab.Form, "RibbonToggleButtonFMIP" & name), RibbonToggleButton)
            toggle("RegionalDistributions").Pressed = True
            tab.Form.ClearFMIPModePressedState()
            Assert.False(toggle("RegionalDistributions").Pressed)
            ' What a switch refused for unsaved edits does.
            tab.Form.SelectFMIPMode(FMIPModeType.Distributions)
            Assert.True(toggle("RegionalDistributions").Pressed)
            Assert.False(toggle("Distributions").Pressed)
            Assert.Equal({"NW", "NW"}, tab.Rows(1, 1))
            ' In regional mode, add asks for the unlock key. The timer closes that dialog
            ' unanswered, the key check fails and no edit view opens.
            Assert.Null(tab.Open(New FMIPHistoryAddCommand(tab.State)))
            Assert.Contains("Sorry but that was the incorrect unlock key.", tab.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub RegionalDistributionsSwitchWithProjectOnesAndAreKeptBehindTheKey()
        Using tab As New FmipTab()
            tab.Press(New SelectFMIPModeCommand(tab.State, FMIPModeType.Distributions))
            ' The regional command switches the list from project distributions to the NW region
            ' distributions.
            tab.Press(New SelectFMIPModeRegionalCommand(tab.State, FMIPModeType.Distributions))
            Assert.Equal({"NW 2015 1 $60,000 First distribution", "NW 2015 2 $25,000 Second distribution"}, tab.Rows(1, 5))
            ' Behind the key: the edit view and items the state would use once unlocked.
            tab.Edit(tab.Selected("NW"), "CommentsTextBox", "First, revised")
            ' Value3 is the distribution number and Value4 the amount, listed afterwards as 3 and
            ' $40,000.
            tab.Edit(New FMIPRegionDistributionItem("NW", 2015) With {.CurrentDBConnection = tab.Connection}, "Value3TextBox", "3", "Value4TextBox", "40000")
            ' Index 1 picks the second NW row, distribution 2.
            Dim second As IHistoryItem = tab.Selected("NW", 1)
            second.Remove()
            second.Save()
            ' Switching to project mode and back reloads both lists from the store.
            tab.Press(New SelectFMIPModeCommand(tab.State, FMIPModeType.Distributions))
            Assert.Equal({"Cedar River", "Cedar River", "Elk Valley"}, tab.Rows(1, 1))
            tab.Press(New SelectFMIPModeRegionalCommand(tab.State, FMIPModeType.Distributions))
            Assert.Equal({"NW 2015 1 $60,000 First, revised", "NW 2015 3 $40,000 "}, tab.Rows(1, 5))
            ' The region's total is 60,000 + 40,000 = 100,000 now that distribution 2 is gone.
            Assert.Matches("\| +2015 \| +3 \| +[0-9/]+ \| +\$40,000 \|[^\n]*\n\| Northwest TOTALS +\| +\$100,000 \|", tab.Report("National Distributions Listing"))
        End Using
    End Sub

    <Fact>
    Public Sub WrongUnlockKeyRefusesRegionalAddEditAndRemove()
        Using tab As New FmipTab()
            tab.Press(New SelectFMIPModeRegionalCommand(tab.State, FMIPModeType.Distributions))
            For Each command As IProcessActionCommand In {New FMIPHistoryAddCommand(tab.State), New FMIPHistoryEditCommand(tab.State), New FMIPHistoryRemoveCommand(tab.State)}
                ' The empty name fills the dialog's only text box with a wrong key and clicks OK;
                ' each command gets its own answer.
                tab.Answers.Enqueue(Fill("OK", "", "0000"))
                Assert.Null(tab.Open(command, "NW"))
            Next
            ' There is one refusal message per command, three in all, and both region rows stay.
            Assert.Equal(3L, tab.Messages.LongCount(Function(m) m = "Sorry but that was the incorrect unlock key."))
            Assert.Equal(2, tab.Rows(1, 1).Length)
        End Using
    End Sub

    <Fact>
    Public Sub AccomplishmentsAreListedAddedEditedAndRemoved()
        Using tab As New FmipTab()
            tab.Press(New SelectFMIPModeCommand(tab.State, FMIPModeType.Accomplishments))
            ' In accomplishments mode, columns 1 to 7 are forest, component, category, two years
            ' and two amounts.
            Assert.Equal({"Elk Valley Woodland Forest Management Plan 2015 2016 $4,000 $500", "Cedar River Timberland Field Inventory 2014 2015 $9,500 $1,200"}, tab.Rows(1, 7))
            Dim edit As Control = tab.Open(New FMIPHistoryEditCommand(tab.State), "Elk Valley")
            Find(Of TextBox)(edit, "Value4TextBox").Text = "600"
            tab.OK(edit)
            Dim add As Control = tab.Open(New FMIPHistoryAddCommand(tab.State))
            Find(Of ComboBox)(add, "ForestComboBox").SelectedValue = "CR01"
            ' Management W is listed as Woodland and category For_His as Forest History.
            Find(Of ComboBox)(add, "ManagementComboBox").SelectedValue = "W"
            Find(Of ComboBox)(add, "CategoryComboBox").SelectedValue = "For_His"
            Find(Of TextBox)(add, "Value2TextBox").Text = "2017"
            Find(Of TextBox)(add, "Value3TextBox").Text = "1500"
            tab.OK(add)
            ' OrderBy makes the check independent of where the new row is listed.
            Assert.Equal({"Cedar River Timberland Field Inventory 2014 2015 $9,500 $1,200", "Cedar River Woodland Forest History 2015 2017 $1,500 $0", "Elk Valley Woodland Forest Management Plan 2015 2016 $4,000 $600"}, tab.Rows(1, 7).OrderBy(Function(r) r))
            tab.Answers.Enqueue(Fill("Yes"))
            tab.Open(New FMIPHistoryRemoveCommand(tab.State), "Elk Valley")
            ' Removing Elk Valley leaves the two Cedar River rows.
            Assert.Equal({"Cedar River", "Cedar River"}, tab.Rows(1, 1))
        End Using
    End Sub

    <Fact>
    Public Sub ClearedNumericBoxIsSavedAsZero()
        Using tab As New FmipTab()
            tab.Press(New SelectFMIPModeCommand(tab.State, FMIPModeType.Distributions))
            Dim edit As Control = tab.Open(New FMIPHistoryEditCommand(tab.State), "Elk Valley")
            ' Both amount boxes are emptied before OK, and each is saved as $0.
            Find(Of TextBox)(edit, "Value4TextBox").Text = ""
            Find(Of TextBox)(edit, "Value2TextBox").Text = ""
            tab.OK(edit)
            ' Replace drops the component text, so the row reads forest, category, year and three
            ' zero amounts.
            Assert.Equal("Elk Valley Forest Management Plan 2015 $0 $0 $0", tab.Rows(1, 7).Last().Replace("Woodland ", ""))
        End Using
    End Sub

    ''' <summary>
    ''' Choosing each report in the report selector opens a preview whose generated text must
    ''' contain the row pattern.
    ''' </summary>
    <Theory>
    <InlineData("Project Volume Status", "Cedar River Reservation \| +54,000 \| +42,000 \| +1,250\.50 \| +30\.20 \|")>
    <InlineData("Project Plan Status", "\| Elk Valley +\| +2008-2018 +\| +20,150 \| +T +\|")>
    <InlineData("Project Requests Status", " Northwest Region\n[\s\S]*\| Cedar River Agency +\|\n[\s\S]*\| Cedar River +\| 2016 \| +T \| +\$5,000 \| +\$2,000 \|")>
    <InlineData("Project Distributions Listing", "Woodland management plan +\| +\$8,000 \| +\$0 \| +\$6,000 \| Draft stage[\s\S]*REPORT TOTALS +\| +\$25,000 \| +\$6,000 \| +\$21,000 \|")>
    <InlineData("Project Accomplishments Listing", "Inventory plots remeasured +\| +2014 \| +2015 \| +\$9,500 \| +\$1,200 \| Completed[\s\S]*REPORT TOTALS +\| +\| +\| +\$13,500 \| +\$1,700 \|")>
    <InlineData("National Distributions Listing", "\| Southwest TOTALS +\| +\$30,000 \|")>
    <InlineData("Forestry Status Report to Congress Detail", "\| Red Rock Reservation +\| +2011 \|")>
    <InlineData("Forestry Status Report to Congress Summary", "\| Northwest +\| +2012 \| +210 \| +1,470 \|[\s\S]*NATIONAL TOTALS +\|\n\| +\| +2012 \| +210 \| +1,470 \| +80 \| +1,085 \| +55,000 \|")>
    Public Sub ReportOpensThePreviewWithTheSampleRows(report As String, row As String)
        Using tab As New FmipTab()
            Assert.Matches(row, tab.Report(report))
        End Using
    End Sub

    Friend Shared Function Needs(view As Control) As String()
        ' Each need becomes its group header followed by its subitems after the first, joined by
        ' spaces.
        Return Find(Of ListView)(view, "AllSegmentNeedsListView").Items.Cast(Of ListViewItem)().
            Select(Function(i) i.Group.Header & " " & String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Select(Function(s) s.Text))).ToArray()
    End Function

End Class

''' <summary>
''' The FMIP tab of a shown main form, signed in as admin, on a fresh data store with region NW and the given year chosen
''' as the program does it. Dialogs are answered by a timer: the next queued answer, else closed with their text kept.
''' </summary>
Friend Class FmipTab
    Implements IDisposable

    ''' <summary>
    ''' The store exists before the constructor opens it through the application state.
    ''' </summary>
    Public ReadOnly Store As String = MakeDataFiles()
    Public ReadOnly Form As New RibbonFormMain()
    ''' <summary>
    ''' The forest management tab state that Press and the commands act on.
    ''' </summary>
    Public ReadOnly State As StateMainFormForestManagement
    ''' <summary>
    ''' Answers are taken first in, first out by the timer, one per modal dialog per tick.
    ''' </summary>
    Public ReadOnly Answers As New Queue(Of Action(Of Form))
    Public ReadOnly Messages As New List(Of String)
    Private WithEvents Answerer As New Timer With {.Interval = 50}

    Public Sub New(Optional year As Integer = 2015)
        InFoDatPrincipal.Login("admin", "admin2015")
        Dim context As New InFoDatApplicationContext()
        context.AssignDataStore(New DataStore With {.DataSource = Store})
        context.AssignMainForm(Form)
        context.AssignApplicationFactory(New InFoDatApplicationFactory())
        context.AssignDalFactory(New InFoDatDalFactory("InFoDat", context.DataStore))
        context.CurrentApplicationState = New StateApplicationDataReady(context)
        context.CurrentApplicationState.OpenDataSource(Store)
        Answerer.Start()
        Form.Show()
        ' Period and region are set through the form's application state after it is shown.
        Form.AppState.AssignSelectedReportPeriod(year, 1)
        Form.AppState.AssignSelectedRegion(CType(Form.AppState.RegionSelectionList, RegionList).First(Function(r) r.RegionCode = "NW"))
        ' The forest management state is found as the Tag of its ribbon tab, then made the
        ' selected tab state and drawn.
        State = CType(Form.ApplicationTabs.Cast(Of RibbonTab)().First(Function(t) TypeOf t.Tag Is StateMainFormForestManagement).Tag, StateMainFormForestManagement)
        Form.MainTabState.SetStateSelected(State)
        Form.MainTabState.UpdateMainFormUI()
    End Sub

    ''' <summary>Presses a ribbon button the way its handler does: the state runs the button's command, then redraws.</summary>
    Public Sub Press(command As IProcessActionCommand)
        State.ProcessAction(command)
        State.UpdateMainFormUI()
        Application.DoEvents()
    End Sub

    Public Sub Choose(combo As RibbonComboBox, text As String)
        combo.SelectedItem = combo.Items.Cast(Of RibbonItem)().First(Function(i) i.Text = text)
        Application.DoEvents()
    End Sub

    Public Function OpenStatus(reservation As String, component As String) As Control
        ' Status mode comes first, so the reservation and component choices load the status view.
        Press(New SelectFMIPModeCommand(State, FMIPModeType.Status))
        Choose(Form.FMIPReservationSelector, reservation)
        Choose(Form.FMIPComponentSelector, component)
        ' Single fails when the panel has no status view or more than one.
        Return Form.FMIPEntryPanel.Controls.OfType(Of FMIPStatusEditView)().Single()
    End Function

    Private ReadOnly Property List As ListView
        Get
            ' The list panel must hold exactly one history list view.
            Return Find(Of ListView)(Form.FMIPListPanel.Controls.OfType(Of FMIPHistoryListView)().Single(), "DistributionAccomplishmentListView")
        End Get
    End Property

    ''' <summary>The shown list's rows, each as the text of its columns first to first + count - 1.</summary>
    Public Function Rows(first As Integer, count As Integer) As String()
        ' For example, Rows(1, 1) returns only the forest column of each row, since column 0 is
        ' skipped.
        Return List.Items.Cast(Of ListViewItem)().Select(Function(r) String.Join(" ", r.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(first).Take(count).Select(Function(s) s.Text))).ToArray()
    End Function

    ''' <summary>Selects the first row of the given forest (when given), presses the action button and returns the edit view shown.</summary>
    Public Function Open(command As IProcessActionCommand, Optional forest As String = Nothing) As Control
        ' The row is selected before the command because edit and remove act on the selected row.
        If forest IsNot Nothing Then List.Items.Cast(Of ListViewItem)().First(Function(r) r.SubItems(1).Text = forest).Selected = True
        Press(command)
        ' Returns Nothing when no edit view opened, as after a remove or a refused key.
        Return Form.FMIPEntryPanel.Controls.OfType(Of FMIPHistoryEditView)().SingleOrDefault()
    End Function

    Public ReadOnly Property Connection As String
        Get
            Return ConnectionStringFor(Store)
        End Get
    End Property

    Public Function Selected(forest As String, Optional index As Integer = 0) As IHistoryItem
        ' ElementAt picks among rows of the same forest and throws when index is past the last
        ' one.
        List.Items.Cast(Of ListViewItem)().Where(Function(r) r.SubItems(1).Text = forest).ElementAt(index).Selected = True
        Return Form.FMIPListPanel.Controls.OfType(Of FMIPHistoryListView)().Single().SelectedHistoryItem
    End Function

    ''' <summary>Shows an edit view for the item as the state builds it, fills the named boxes and presses OK.</summary>
    Public Sub Edit(item As IHistoryItem, ParamArray boxes As String())
        Using host As New Form()
            ' The view mode is the item's own type and the region is NW.
            Dim view As New FMIPHistoryEditView(item) With {.CurrentDBConnection = Connection, .RegionCode = "NW", .ViewMode = item.ItemType}
            host.Controls.Add(view)
            host.Show()
            ' boxes holds name, value pairs; an odd count fails at the last name.
            For i As Integer = 0 To boxes.Length - 1 Step 2
                Find(Of TextBox)(view, boxes(i)).Text = boxes(i + 1)
            Next
            ' The host form is disposed when Using ends, after OK has run.
            OK(view)
        End Using
    End Sub

    ''' <summary>Chooses the report in the selector; returns the text of the preview it opens.</summary>
    Public Function Report(name As String) As String
        Dim text As String = Nothing
        ' The answer is queued before the selector changes because the preview opens modally
        ' inside Choose. The timer captures the text while it is shown, so text is set once Choose
        ' returns.
        Answers.Enqueue(Sub(d)
                            ' Line ends become \n so the patterns can match rows with \n.
                            text = CType(d, C1.Win.C1Preview.C1PrintPreviewDialog).Document.GeneratedText.Replace(vbCrLf, vbLf)
                            d.Close()
                        End Sub)
        Choose(Form.FMIPReportSelector, name)
        Return text
    End Function

    Public Sub OK(edit As Control)
        Find(Of Button)(edit, "OKEntryButton").PerformClick()
        Application.DoEvents()
    End Sub

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
            ' A queued answer takes the dialog first; with none queued, its text is recorded and
            ' it is closed.
            If Answers.Count > 0 Then
                Answers.Dequeue()(dialog)
            Else
                Messages.AddRange(DialogTexts(dialog))
                dialog.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer goes first so no tick reaches a disposed form.
        Answerer.Dispose()
        Form.Dispose()
        InFoDatPrincipal.Logout()
    End Sub

End Class

Friend Module FmipControls

    Function Find(Of T As Control)(root As Control, name As String) As T
        ' Returns the first match of the nested search, without checking that the name is unique.
        Return CType(root.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>An answer for a dialog: fills its boxes (by name, or the only text box) and clicks a button.</summary>
    Function Fill(button As String, ParamArray boxes As String()) As Action(Of Form)
        Return Sub(dialog)
                   For i As Integer = 0 To boxes.Length - 1 Step 2
                       ' An empty name means the first text box found anywhere in the dialog, e.g.
                       ' Fill("OK", "", "0000").
                       Dim box As Control = If(boxes(i) = "", All(dialog).OfType(Of TextBox)().First(), Find(Of Control)(dialog, boxes(i)))
                       box.Text = boxes(i + 1)
                   Next
                   ' Button texts are compared with & removed, so "&OK" matches "OK".
                   All(dialog).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
               End Sub
    End Function

    Private Function All(root As Control) As IEnumerable(Of Control)
        ' Lists each control followed by all its descendants, depth first.
        Return root.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

End Module
