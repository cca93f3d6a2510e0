Imports System.Reflection
Imports InFoDat
Imports Mono.Data.Sqlite

Public Class CatalogOfForestAcresTests

    ''' <summary>
    ''' Choosing a reservation fills the entry panel from that reservation's stored row for the
    ''' chosen year; the error group stays hidden while every box sum agrees.
    ''' </summary>
    <Fact>
    Public Sub ChoosingAReservationOpensItsAcresForTheYear()
        Using tab As New CFATab()
            tab.Choose("Cedar River")
            Assert.Equal("Cedar River (CR01)", tab.Main.CFAEntryPanel.Text)
            ' Label names are mapped to their texts in order, so each expected value sits at the
            ' same position as the label it belongs to.
            Assert.Equal({"CRA", "Cedar River", "Cedar River Reservation", "2015"},
                         {"LabelAgencyCodeText", "LabelAgencyName", "LabelReservationName", "LabelPlanningYearText"}.Select(Function(n) tab.Find(n).Text))
            Assert.Equal("94,500.00", tab.Box("ReservationAcres").Text)
            Assert.Equal("42,000.00", tab.Box("UNRVAccsTimbComm").Text)
            Assert.False(tab.Find("GroupBoxErrors").Visible)
        End Using
    End Sub

    ''' <summary>
    ''' Entering 7500 in the unreserved inaccessible box breaks two sums at once, the unreserved
    ''' total and the inaccessible breakdown, and each mismatch gets its own line in the error box.
    ''' </summary>
    <Fact>
    Public Sub ChecksListEveryBoxSumThatDisagrees()
        Using tab As New CFATab()
            tab.Choose("Cedar River")
            tab.Enter("UNRVInac", "7500")
            Assert.True(tab.Find("GroupBoxErrors").Visible)
            ' The error text is split on line feeds with empty entries dropped, so a trailing line
            ' break adds no item.
            Assert.Equal({"[Box (4)]  Unreserved Total not equal to breakdown", "[Box (7)]  Unreserved - Inaccessible not equal to breakdown"},
                         tab.Find("ErrorsRichTextBox").Text.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries))
        End Using
    End Sub

    ''' <summary>
    ''' OK writes the chosen year's row, including totals the view derives from the entered boxes,
    ''' and then clears the entry panel. The previous year's row is read to show it keeps 53,000 and
    ''' 10,500.
    ''' </summary>
    <Fact>
    Public Sub OKSavesTheAcresWithTheComputedTotals()
        Using tab As New CFATab()
            tab.Choose("Cedar River")
            tab.Enter("UNRVAccsTimb", "46000")
            tab.Enter("RESVAccsWood", "1200")
            tab.Click("OKButton")
            Assert.Empty(tab.Main.CFAEntryPanel.Controls)
            Assert.Equal({55000.0, 10700.0}, tab.Row("CR01", 2015, "TimberedAcres", "WoodlandAcres"))
            Assert.Equal({53000.0, 10500.0}, tab.Row("CR01", 2014, "TimberedAcres", "WoodlandAcres"))
            ' Choosing the reservation again reloads it from the store, so the 46,000 shown proves
            ' the value was saved and not only kept on screen.
            tab.Choose("Cedar River")
            Assert.Equal("46,000.00", tab.Box("UNRVAccsTimb").Text)
        End Using
    End Sub

    ''' <summary>
    ''' A letter is caught when the box is left: the view shows the message and resets the box to
    ''' 0.00, and OK then stores 0 for that column.
    ''' </summary>
    <Fact>
    Public Sub LetterInABoxIsRefusedAndTheLeftBoxSavesAsZero()
        Using tab As New CFATab()
            tab.Choose("Cedar River")
            tab.Enter("ForestAcres", "x")
            Assert.Contains("Entry must be numeric.", tab.Messages)
            Assert.Equal("0.00", tab.Box("ForestAcres").Text)
            tab.Click("OKButton")
            Assert.Equal({0.0}, tab.Row("CR01", 2015, "ForestAcres"))
        End Using
    End Sub

    <Fact>
    Public Sub CancelWithUnsavedChangesAsksWhetherToSave()
        Using tab As New CFATab()
            tab.Choose("Cedar River")
            tab.Enter("ForestAcres", "65000")
            ' Answer is set before the click because the timer gives it to the unsaved-changes
            ' prompt; Yes makes Cancel save, so the stored value becomes 65,000.
            tab.Answer = DialogResult.Yes
            tab.Click("CancelButton1")
            Assert.Contains("Data changed but not saved. Do you want to save changes?", tab.Messages)
            Assert.Equal({65000.0}, tab.Row("CR01", 2015, "ForestAcres"))
        End Using
    End Sub

    <Fact>
    Public Sub NewRecordIsStoredAfterYes()
        Using tab As New CFATab()
            ' Stone Creek has no row for the year, so choosing it asks whether to add one. Answer
            ' must already be Yes when Choose runs for the record to be created with zeroed boxes.
            tab.Answer = DialogResult.Yes
            tab.Choose("Stone Creek")
            Assert.Single(tab.Messages, Function(m) m.Contains("Do you want to add a new record?"))
            Assert.Equal("0.00", tab.Box("ResvAcres").Text)
            tab.Enter("ReservationAcres", "1000")
            tab.Enter("UNRVAccsTimb", "600")
            tab.Click("OKButton")
            ' With only the reservation acres and unreserved accessible timber entered, the
            ' computed timbered total equals the 600 entered and the reserved acres stay 0.
            Assert.Equal({2015.0, 1000.0, 600.0, 600.0, 0.0}, tab.Row("EV02", 2015, "FiscalYear", "ReservationAcres", "UnrvAccsTimb", "TimberedAcres", "ResvAcres"))
            tab.Choose("Stone Creek")
            Assert.Equal("1,000.00", tab.Box("ReservationAcres").Text)
            ' Single still holds after the second choice because the row now exists and no second
            ' add prompt appears.
            Assert.Single(tab.Messages, Function(m) m.Contains("Do you want to add a new record?"))
        End Using
    End Sub

    ''' <summary>
    ''' Each report is rendered to text and matched by regular expressions. absent is an alternation
    ''' of values that must not appear, group must match the trust reservations block, and total
    ''' must follow the REPORT TOTALS line.
    ''' </summary>
    <Theory>
    <InlineData("CFA03RegionListing", "RR01|93,500", "\| TRUST RESERVATIONS TOTALS +\|\n\| +126,400 \| +84,400 \| +42,000 \| +UNRV \| 77,500 \|", "\| +154,550 \| 104,550 \| +50,000 \| +UNRV \| 96,500 \|")>
    <InlineData("CFA04RegionSummary", "RR01|93,500", "\| TRUST RESERVATIONS TOTALS +\|\n\| +\| +\| +126,400 \| +84,400 \| +73,900 \| +10,500 \|", "\| +\| +\| +154,550 \| 104,550 \| +85,050 \| +19,500 \| +66,000 \| +11,000 \|")>
    <InlineData("CFA05NationalListing", "93,500", "\| TRUST RESERVATIONS TOTALS +\|\n\| +216,300 \| 124,300 \| +92,000 \|", "\| +244,450 \| 144,450 \| +100,000 \|")>
    <InlineData("CFA06NationalSummary", "93,500", "\| TRUST RESERVATIONS +\|\n\| Northwest +\|\n\| +126,400 \|[^\n]*\n(.*\n){3}\| Southwest +\|\n\| +89,900 \|", "\| +244,450 \| 144,450 \| +100,000 \|")>
    Public Sub ReportListsTheYearsRowsGroupedAndTotalled(report As String, absent As String, group As String, total As String)
        Dim text As String = ReportText(report)
        Assert.DoesNotMatch(absent, text)
        Assert.Matches(group, text)
        Assert.Matches("REPORT TOTALS +\|\n" & total, text)
    End Sub

End Class

''' <summary>
''' The main window, signed in as admin, with period 2015 and region NW chosen through the application state, as the
''' menus do; a timer answers (and records) every modal dialog the CFA view opens.
''' </summary>
Friend Class CFATab
    Implements IDisposable

    ''' <summary>
    ''' The main window under test; its entry panel holds the view that Find searches.
    ''' </summary>
    Public ReadOnly Main As New RibbonFormMain()
    ''' <summary>
    ''' Texts of every dialog the timer answered, in the order they appeared.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Result given to every modal dialog. It stays No unless a test sets it before the action that
    ''' opens the dialog.
    ''' </summary>
    Public Answer As DialogResult = DialogResult.No
    ''' <summary>
    ''' Each tab gets fresh data files, so saves made in one test never reach another.
    ''' </summary>
    Private ReadOnly Store As String = MakeDataFiles()
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, and a modal dialog's message loop keeps
    ''' dispatching its ticks. It can therefore answer a dialog while the call that opened it is
    ''' still blocked.
    ''' </summary>
    Private WithEvents Answerer As New Timer With {.Interval = 50}

    ''' <summary>
    ''' The context is wired as data store, main form and factories, then a signed-in user and the
    ''' data-ready state that opens the store. Period and region come last, after the form is shown
    ''' and the timer runs, so any dialog they raise is answered.
    ''' </summary>
    Public Sub New()
        Dim context As New InFoDatApplicationContext()
        context.AssignDataStore(New DataStore With {.DataSource = Store})
        context.AssignMainForm(Main)
        context.AssignApplicationFactory(New InFoDatApplicationFactory())
        context.AssignDalFactory(New InFoDatDalFactory("InFoDat", context.DataStore))
        InFoDatPrincipal.Login("admin", "admin2015")
        context.CurrentApplicationState = New StateApplicationDataReady(context)
        context.CurrentApplicationState.OpenDataSource(Store)
        Main.Show()
        Answerer.Start()
        context.CurrentApplicationState.AssignSelectedReportPeriod(2015, 1)
        context.CurrentApplicationState.AssignSelectedRegion(CType(context.CurrentApplicationState.RegionSelectionList, RegionList).First(Function(r) r.RegionCode = "NW"))
    End Sub

    Public Sub Choose(forest As String)
        ' The reservation is picked by its visible text; First throws if no ribbon item has that
        ' text.
        Main.CFAReservationSelector.SelectedItem = Main.CFAReservationSelector.Items.Cast(Of C1.Win.C1Ribbon.RibbonItem)().First(Function(i) i.Text = forest)
        ' DoEvents lets the handlers queued by the selection change run before the test reads the
        ' panel.
        Application.DoEvents()
    End Sub

    Public Function Find(name As String) As Control
        ' Searches the whole panel tree; Single fails when the name is missing or appears more
        ' than once.
        Return Main.CFAEntryPanel.Controls.Find(name, True).Single()
    End Function

    Public Function Box(name As String) As MaskedTextBox
        ' Box names are the field name with the MaskedTextBox prefix, e.g. Box("ForestAcres")
        ' finds MaskedTextBoxForestAcres.
        Return CType(Find("MaskedTextBox" & name), MaskedTextBox)
    End Function

    ''' <summary>Types the value and leaves the box, as the user does.</summary>
    Public Sub Enter(name As String, value As String)
        Box(name).Text = value
        ' Leave fires only on a real focus change, so the protected OnLeave is invoked through
        ' reflection to run the handlers attached to the box's Leave event.
        GetType(Control).GetMethod("OnLeave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Box(name), {EventArgs.Empty})
    End Sub

    Public Sub Click(name As String)
        ' PerformClick raises Click even without focus; DoEvents then drains whatever the handler
        ' posted.
        CType(Find(name), Button).PerformClick()
        Application.DoEvents()
    End Sub

    Public Function Row(reservation As String, year As Integer, ParamArray columns As String()) As Double()
        Using connection As New SqliteConnection("Data Source=" & Store)
            connection.Open()
            Using command As SqliteCommand = connection.CreateCommand()
                ' Columns are selected in the order requested, so the result can be compared
                ' position by position.
                command.CommandText = $"SELECT {String.Join(",", columns)} FROM FMIP_CatalogForestAcres WHERE ReservationCode='{reservation}' AND FiscalYear={year}"
                Using reader As SqliteDataReader = command.ExecuteReader()
                    ' Fails the test when the reservation has no row for that year.
                    Assert.True(reader.Read())
                    ' The index i is the reader ordinal of column c. Each value, integer or real,
                    ' is converted to Double.
                    Return columns.Select(Function(c, i) Convert.ToDouble(reader.GetValue(i))).ToArray()
                End Using
            End Using
        End Using
    End Function

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        ' ToList copies the open forms first, because answering a dialog closes it and changes
        ' OpenForms during the loop.
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
            Messages.AddRange(DialogTexts(dialog))
            ' Setting DialogResult on a modal form closes it and makes ShowDialog return that
            ' value.
            dialog.DialogResult = Answer
        Next
    End Sub

    ''' <summary>
    ''' Logout resets the shared principal so the next test starts signed out.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Dispose()
        Main.Dispose()
        InFoDatPrincipal.Logout()
    End Sub

End Class
