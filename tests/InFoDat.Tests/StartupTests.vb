Imports System.IO
Imports System.Reflection
Imports C1.Win.C1Ribbon
Imports InFoDat
Imports Mono.Data.Sqlite

''' <summary>
''' Each test builds its own StartedApp inside Using, so the answering timer, the application
''' context and the logged-on principal are torn down before the next test starts.
''' </summary>
Public Class StartupTests

    <Fact>
    Public Sub StartShowsTheSplashThenTheMainWindowLoggedOffWithTheStoresRegions()
        Using app As New StartedApp()
            ' The splash is checked straight after the constructor, before any messages are
            ' pumped. PumpUntil later waits for it to hide.
            Assert.True(app.Splash.Visible)
            ' Subset only requires these texts to be among the splash controls' texts. Other
            ' controls may carry other text, or none.
            Assert.Subset(New HashSet(Of String)(app.Splash.Controls.Cast(Of Control)().Select(Function(c) c.Text)),
                          New HashSet(Of String)({"INFODAT", "Version 2015.1.0.0", "Copyright © Branch of Forest Resources Planning 2015",
                           "Indian Forestry Data: catalog of forest acres, forest management inventory and planning, forest development and timber sales"}))
            Assert.Equal({"InFoDat", "Not logged in"}, {app.Main.Text, app.Main.MainUserName})
            Assert.IsType(Of StateApplicationAuthenticating)(app.Main.AppState)
            ' RegionSelectionList is cast to RegionList to read its codes. The fresh store is
            ' expected to give NW, then SW.
            Assert.Equal({"NW", "SW"}, CType(app.Main.AppState.RegionSelectionList, RegionList).Select(Function(r) r.RegionCode))
            ' A single False covers all three cases: no tab, and neither the region menu nor the
            ' period menu, may be enabled before log-on.
            Assert.False(app.Main.ApplicationTabs.Cast(Of RibbonTab)().Any(Function(t) t.Enabled) OrElse
                         app.Main.ApplicationMenuSelectRegion.Enabled OrElse app.Main.ApplicationMenuSelectPeriod.Enabled)
            ' PumpUntil returns the final check of the condition, so a splash that never hides
            ' fails this assert after the default eight seconds.
            Assert.True(app.PumpUntil(Function() Not app.Splash.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub LogOnShowsTheUserAndEnablesTabsAndMenusChooseDatabaseOnlyForTheSuperAdministrator()
        Using app As New StartedApp()
            app.LogOn("jdoe", "forest2015")
            Assert.Equal("jdoe", app.Main.MainUserName)
            Assert.IsType(Of StateApplicationDataReady)(app.Main.AppState)
            Assert.True(app.Main.ApplicationTabs.Cast(Of RibbonTab)().All(Function(t) t.Enabled) AndAlso
                        app.Main.ApplicationMenuSelectRegion.Enabled AndAlso app.Main.ApplicationMenuSelectPeriod.Enabled)
            ' jdoe is logged on, but Choose Database stays disabled; only the admin log-on below
            ' enables it.
            Assert.False(app.Main.ApplicationMenuChooseDatabase.Enabled)
            ' A second log-on while a user is already logged on replaces that user without a
            ' log-off in between.
            app.LogOn("admin", "admin2015")
            Assert.Equal("admin", app.Main.MainUserName)
            Assert.True(app.Main.ApplicationMenuChooseDatabase.Enabled)
            ' Shown records each non-message modal dialog by its type name. Two log-on entries and
            ' nothing else means no other dialog appeared.
            Assert.Equal({"RibbonFormLogon", "RibbonFormLogon"}, app.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub WrongPasswordShowsTheMessageAndStaysLoggedOff()
        Using app As New StartedApp()
            app.LogOn("jdoe", "forest2016")
            ' The text comes from the message box's non-public msgbox_text field, which
            ' Answerer_Tick puts in Messages instead of Shown. The two lines are joined by
            ' Environment.NewLine.
            Assert.Equal({$"Unable to verify user.{Environment.NewLine}Check user name or password and try to log on again."}, app.Messages)
            Assert.Equal("Not logged in", app.Main.MainUserName)
            Assert.IsType(Of StateApplicationAuthenticating)(app.Main.AppState)
            Assert.False(app.Main.ApplicationMenuSelectRegion.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ChangedPasswordIsStoredWhereLogOnReadsItAndThatLogOnSucceeds()
        Using app As New StartedApp()
            ' The new password and its retype agree, so the dialog changes the password as part of
            ' this log-on.
            app.LogOn("jdoe", "forest2015", "pine2016", "pine2016")
            Assert.Equal("jdoe", app.Main.MainUserName)
            ' A fresh IdentityDal checks the stored password outside the user interface, so the
            ' change must have reached the store that log-on reads.
            Using dal As New IdentityDal
                Assert.True(dal.VerifyUser("jdoe", "pine2016"))
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Case one: the retype differs from the new password. Case two: the retype matches at first,
    ''' but the new password box is changed to pine2017 after the retype box has been left, so the
    ''' two disagree when Log On is clicked.
    ''' </summary>
    <Theory>
    <InlineData("pine2017", Nothing)>
    <InlineData("pine2016", "pine2017")>
    Public Sub MismatchedRetypeShowsTheMessageAndLeavesThePasswordAsItWas(retype As String, newPasswordAfterRetype As String)
        Using app As New StartedApp()
            app.LogOn("jdoe", "forest2015", "pine2016", retype, newPasswordAfterRetype)
            Assert.Equal({"The new password and retyped password do not match"}, app.Messages)
            Using dal As New IdentityDal
                ' The old password still verifies, so neither mismatch wrote the new one.
                Assert.True(dal.VerifyUser("jdoe", "forest2015"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LogOffDisablesTheTabsAndTheNextUserCanOpenEveryTabAndCancelSelectRegion()
        Using app As New StartedApp()
            app.LogOn("admin", "admin2015")
            app.SetPeriod(2015)
            app.ChooseRegion()
            ' Tabs are switched and mode toggles pressed before log-off, so the log-off starts
            ' from a main form with several modes active.
            app.SelectTab(Of StateMainFormForestDevelopment)()
            app.Click("RibbonToggleButtonFDAccomplishments")
            app.SelectTab(Of StateMainFormForestManagement)()
            app.Click("RibbonToggleButtonFMIPDistributions")
            app.SelectTab(Of StateMainFormTimberSales)()
            ' Log-off is clicked while the Timber Sales tab is selected.
            app.Click("RibbonButtonAppMenuLogOff")
            Assert.Equal("Not logged in", app.Main.MainUserName)
            Assert.IsType(Of StateApplicationAuthenticating)(app.Main.AppState)
            Assert.False(app.Main.ApplicationTabs.Cast(Of RibbonTab)().Any(Function(t) t.Enabled))

            ' The second user goes through every tab after the first user's session, checking that
            ' the states left behind do not block the next session.
            app.LogOn("jdoe", "forest2015")
            app.SelectTab(Of StateMainFormForestDevelopment)()
            app.SelectTab(Of StateMainFormForestManagement)()
            app.SelectTab(Of StateMainFormCatalogOfForestAcres)()
            app.SelectTab(Of StateMainFormTimberSales)()
            ' Cancel on the region dialog must leave SelectedRegion as Nothing.
            app.ChooseRegion(ok:=False)
            Assert.Null(app.Main.AppState.SelectedRegion)
            ' An empty Messages list means that no message box, and no exception caught by an
            ' answer, came up during the whole test.
            Assert.Empty(app.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ChooseDatabaseOpensTheChosenFileWithItsRegions()
        Using app As New StartedApp()
            ' The copy sits in the same folder as the test store, with an .mdb name, though it is
            ' edited through SQLite below.
            Dim other As String = Path.Combine(Path.GetDirectoryName(app.Store), "Other.mdb")
            File.Copy(app.Store, other)
            ' Only the copy's SW region is renamed, so the region names show which file the
            ' program ends up reading.
            Using connection As New SqliteConnection("Data Source=" & other), command As SqliteCommand = connection.CreateCommand()
                connection.Open()
                command.CommandText = "UPDATE Regions SET RegionName = 'Eastern Region' WHERE RegionCode = 'SW'"
                command.ExecuteNonQuery()
            End Using
            app.LogOn("jdoe", "forest2015")
            ' As jdoe the menu item is disabled, so this click opens nothing and uses no queued
            ' answer.
            app.Click("RibbonButtonAppMenuChooseDatasource")
            app.LogOn("admin", "admin2015")
            app.Answers.Enqueue(Sub(dialog)
                                    ' The file name box is found as the only control of exactly
                                    ' type ComboBox with an editable DropDown style. The
                                    ' comparison on GetType excludes any subclassed combo box in
                                    ' the dialog.
                                    dialog.Controls.OfType(Of ComboBox)().Single(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = other
                                    ' The ampersand is stripped because a button's text may carry
                                    ' a mnemonic marker before its access key.
                                    dialog.Controls.OfType(Of Button)().Single(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                End Sub)
            app.Click("RibbonButtonAppMenuChooseDatasource")
            ' Three dialogs are expected: the two log-ons and the file dialog. The click made as
            ' jdoe added none.
            Assert.Equal(3, app.Shown.Count)
            Assert.Equal("Other.mdb", app.Main.MainStatusDataSourceName)
            ' The renamed SW region now comes first, so the list is expected in name order:
            ' "Eastern Region" before "Northwest", the reverse of the code order seen at startup.
            Assert.Equal({"Eastern Region", "Northwest"}, CType(app.Main.AppState.RegionSelectionList, RegionList).Select(Function(r) r.Name))
            ' The chosen path must also be written to the settings.
            Assert.Equal(other, InFoDat.My.MySettings.Default.InFoDatDataStoreFile)
        End Using
    End Sub

    <Fact>
    Public Sub SelectRegionShowsTheRegionAndLoadsTheTabsReservations()
        Using app As New StartedApp()
            app.LogOn("jdoe", "forest2015")
            ' ChooseRegion accepts the first region the dialog shows, which here is Northwest.
            app.ChooseRegion()
            Assert.Equal("Region: Northwest", app.Main.SelectedRegionStatusBarLabelText)
            For Each combo As RibbonComboBox In {app.Main.CFAReservationSelector, app.Main.FMIPReservationSelector}
                ' Both selectors must list the same four reservations, in name order.
                Assert.Equal({"Blue Lake", "Cedar River", "Elk Valley", "Stone Creek"}, combo.Items.Cast(Of RibbonItem)().Select(Function(i) i.Text))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ReportingPeriodShowsTheYearAndTheQuarterSelectedFirstOrChosen()
        Using app As New StartedApp()
            app.LogOn("jdoe", "forest2015")
            app.SetPeriod(2015)
            ' With no quarter given, SetPeriod leaves the radio buttons untouched, so Quarter 1 is
            ' the one the dialog has selected from the start.
            Assert.Equal("Fiscal Year: 2015  Quarter: 1", app.Main.SelectedPeriodStatusBarLabelText)
            app.SetPeriod(2016, 4)
            Assert.Equal("Fiscal Year: 2016  Quarter: 4", app.Main.SelectedPeriodStatusBarLabelText)
            ' The year chosen last replaces the earlier one in the application state.
            Assert.Equal(2016, app.Main.AppState.SelectedFiscalYear)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsOkSavesThemeAndTaskGuideAndTheMainWindowAppliesThem()
        ' The settings are set before the app starts, so the dialog opens showing Office2013Green
        ' with the task guide active, and both changes can be seen.
        Dim settings As InFoDat.My.MySettings = InFoDat.My.MySettings.Default
        settings.InFoDatApplicationTheme = "Office2013Green"
        settings.TaskGuideFeatureIsActive = True
        Using app As New StartedApp()
            app.Answers.Enqueue(Sub(dialog)
                                    ' Controls.Find with True searches the whole control tree of
                                    ' the dialog. The page found under the name General must be
                                    ' the single OptionsGeneralView.
                                    Dim general As Control = dialog.Controls.Find("General", True).OfType(Of OptionsGeneralView)().Single()
                                    CType(StartedApp.Part(general, "C1ComboApplicationTheme"), ComboBox).Text = "Office2010Blue"
                                    CType(StartedApp.Part(general, "C1CheckBoxTaskGuideIsActive"), CheckBox).Checked = False
                                    CType(StartedApp.Part(dialog, "C1ButtonOK"), Button).PerformClick()
                                End Sub)
            app.Click("RibbonButtonAppMenuOptions")
            Assert.Equal({"Office2010Blue", "False"}, {settings.InFoDatApplicationTheme, settings.TaskGuideFeatureIsActive.ToString()})
            ' Applying the theme also sets the theme controller's application-wide theme, not just
            ' the saved setting.
            Assert.Equal("Office2010Blue", C1.Win.C1Themes.C1ThemeController.ApplicationTheme)
            ' With the task guide turned off, the ribbon's task guide toggle must be hidden.
            Assert.False(CType(StartedApp.Part(app.Main, "RibbonToggleButtonConfigTBMainTaskGuide"), RibbonToggleButton).Visible)
        End Using
        ' The shared Default settings are put back, so later tests start from the same values.
        settings.InFoDatApplicationTheme = "Office2013Green"
        settings.TaskGuideFeatureIsActive = True
    End Sub

    <Fact>
    Public Sub AboutShowsTitleVersionCompanyCopyrightAndLogo()
        Using app As New StartedApp()
            ' The answer runs inside the modal loop that the About click starts, so shown is
            ' filled in before Click returns. If the box is never answered, shown stays Nothing.
            Dim shown As String() = Nothing
            app.Answers.Enqueue(Sub(dialog)
                                    Dim about As AboutBox = CType(dialog, AboutBox)
                                    shown = {about.Text, about.ProductNameText.Text, about.ProductVersionText.Text, about.CompanyNameText.Text,
                                             about.CopyrightText.Text, CStr(about.Controls.Find("PictureBox1", True).OfType(Of PictureBox)().Single().Image IsNot Nothing)}
                                    about.Close()
                                End Sub)
            app.Click("RibbonButtonAppMenuHelpAbout")
            Assert.Equal({"About InFoDat", "InFoDat", "2015.1.0.0", "Branch of Forest Resources Planning",
                          "Copyright © Branch of Forest Resources Planning 2015", "True"}, shown)
        End Using
    End Sub

    <Fact>
    Public Sub AboutListsTheModulesCopiesItsInformationAndStartsSystemInformation()
        Using app As New StartedApp()
            Dim modules As String() = Nothing
            app.Answers.Enqueue(Sub(dialog)
                                    Dim about As AboutBox = CType(dialog, AboutBox)
                                    ' Each entry is the module name, then the text of the row's
                                    ' second column, joined by a space.
                                    modules = about.ModuleListView.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & " " & i.SubItems(1).Text).ToArray()
                                    about.CopyInfoButton.PerformClick()
                                    about.SystemInfoButton.PerformClick()
                                    about.Close()
                                End Sub)
            app.Click("RibbonButtonAppMenuHelpAbout")
            Assert.Contains("InFoDat 2015.1.0.0", modules)
            Assert.Contains(modules, Function(m) m.StartsWith("Csla "))
            ' The copied text must start with the Product line, followed by five more lines and a
            ' Modules header. InFoDat is listed first, indented by two spaces.
            Assert.Matches("^Product: InFoDat\n(.*\n){5}Modules:\n  InFoDat 2015\.1\.0\.0\n", Clipboard.GetText())
            ' The program goes on; the stand-in for the System Information tool is running beside it.
            Assert.Empty(app.Messages)
            ' The System Information process may take a while to appear, so messages are pumped
            ' until it does. Each one found is then killed, so none outlives the test.
            Assert.True(app.PumpUntil(Function() StandInsRunning().Any()))
            For Each standIn As Process In StandInsRunning()
                standIn.Kill()
            Next
        End Using
    End Sub

    ''' <summary>Mono runs an .exe under its own process name, so the stand-in is found by its command line.</summary>
    Private Shared Function StandInsRunning() As Process()
        ' Each process's command line is read from /proc. A process that exits during the scan
        ' throws an IOException (file or directory not found) and counts as not matching.
        Return Process.GetProcesses().Where(Function(p)
                                                Try
                                                    Return IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("MSInfo32.exe")
                                                Catch ex As IO.IOException
                                                    Return False
                                                End Try
                                            End Function).ToArray()
    End Function

    <Fact>
    Public Sub HelpFromTheMenuAndTheHelpButtonSaysItIsNotAvailable()
        Using app As New StartedApp()
            app.Click("RibbonButtonAppMenuHelpHelp")
            app.Click("RibbonButtonConfigTBMainHelp")
            Assert.Equal({"Table of Contents for Help not available.", "Table of Contents for Help not available."}, app.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindowAndTheApplicationExitSavesTheSettings()
        ' started is taken before anything is saved, so only the user.config files written during
        ' this test are deleted afterwards.
        Dim started As Date = Now
        Try
            Using app As New StartedApp()
                app.Click("RibbonButtonAppMenuExit")
                ' Exit must close and dispose the main window.
                Assert.True(app.Main.IsDisposed)
                ' Application.Run raises ApplicationExit once the main window has closed.
                GetType(InFoDatApplicationContext).GetMethod("InFoDatApplicationContext_ApplicationExit", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app.Context, {Nothing, EventArgs.Empty})
                ' Reload drops the values held in memory and reads back what was saved, so the
                ' asserts see only the stored settings.
                InFoDat.My.MySettings.Default.Reload()
                Assert.Equal(app.Store, InFoDat.My.MySettings.Default.InFoDatDataStoreFile)
                Assert.NotEmpty(InFoDat.My.MySettings.Default.InFoDatApplicationTheme)
            End Using
        Finally
            ' The test host's own saved settings are removed again.
            Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            ' Every user.config under LocalApplicationData that was written at or after started is
            ' removed, whichever folder it sits in.
            For Each saved As String In Directory.GetFiles(folder, "user.config", SearchOption.AllDirectories).Where(Function(f) File.GetLastWriteTime(f) >= started)
                File.Delete(saved)
            Next
        End Try
    End Sub

End Class

''' <summary>
''' The program as Program.Main puts it together on a fresh data store (splash, main window, dialogs, factories,
''' InitializeApplication with the loading state), the main window shown. A timer answers each modal dialog once: a
''' message box is closed and its text kept in Messages; any other dialog runs the next queued answer, else is closed.
''' </summary>
Friend Class StartedApp
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run top to bottom, so Store is set before the context and the forms are
    ''' created. The Exit test expects this path to equal the saved InFoDatDataStoreFile setting.
    ''' </summary>
    Public ReadOnly Store As String = MakeDataFiles()
    Public ReadOnly Context As New InFoDatApplicationContext()
    Public ReadOnly Main As New RibbonFormMain()
    Public ReadOnly Splash As New SplashScreen()
    ''' <summary>
    ''' Answers are used first in, first out, one for each non-message modal dialog. A test must
    ''' queue an answer before the click that opens its dialog.
    ''' </summary>
    Public ReadOnly Answers As New Queue(Of Action(Of Form))
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Shown As New List(Of String)
    ''' <summary>
    ''' HashSet.Add returns False for a form already in the set, so each dialog is answered only
    ''' once, even though it stays open over several ticks.
    ''' </summary>
    Private ReadOnly Answered As New HashSet(Of Form)
    ''' <summary>
    ''' A WinForms timer raises Tick on the UI thread, including while a modal dialog's message loop
    ''' is running. This is how dialogs opened from Click get answered.
    ''' </summary>
    Private WithEvents Answerer As New Timer With {.Interval = 50}

    Public Sub New()
        ' Logging out first means no principal left over from an earlier test carries into this
        ' one.
        InFoDatPrincipal.Logout()
        With Context
            ' The store path comes from the settings, which the Choose Database test changes.
            .AssignDataStore(New DataStore With {.DataSource = InFoDat.My.MySettings.Default.InFoDatDataStoreFile})
            .AssignMainForm(Main)
            .AssignSplashScreen(Splash)
            .AssignOptionsDialog(New RibbonFormDialogOptions())
            .AssignAboutDialog(New AboutBox())
            .AssignApplicationFactory(New InFoDatApplicationFactory())
            ' The DAL factory is given the DataStore assigned just above, so both work on the same
            ' file.
            .AssignDalFactory(New InFoDatDalFactory("InFoDat", .DataStore))
            ' InitializeApplication comes last, once every part has been assigned, and it starts
            ' in the loading state.
            .InitializeApplication(New StateApplicationLoading(Context))
        End With
        Main.Show()
        ' The timer starts only after the main window is shown, so the first tick finds the
        ' program fully assembled.
        Answerer.Start()
    End Sub

    ''' <summary>A private control or menu item of a form, by its name.</summary>
    Public Shared Function Part(owner As Object, name As String) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim found As PropertyInfo = owner.GetType().GetProperty(name, flags)
        ' A property with the name is looked up first, then a field. If neither exists, GetField
        ' returns Nothing and GetValue throws a NullReferenceException.
        Return If(found IsNot Nothing, found.GetValue(owner), owner.GetType().GetField(name, flags).GetValue(owner))
    End Function

    ''' <summary>Clicks a button of the ribbon or its File menu as the user does: nothing happens while it is disabled.</summary>
    Public Sub Click(button As String)
        Dim item As Object = Part(Main, button)
        ' When the click opens a modal dialog, Invoke returns only after that dialog closes,
        ' because the timer answers it inside the dialog's modal loop.
        item.GetType().GetMethod("PerformUserClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(item, Nothing)
        ' DoEvents runs the messages the click posted, so callers assert on the settled state.
        Application.DoEvents()
    End Sub

    Public Sub SelectTab(Of T As StateMainForm)()
        ' The tab is identified by the state type held in its Tag. Single throws if no tab, or
        ' more than one, carries that type.
        Dim tab As RibbonTab = Main.ApplicationTabs.Cast(Of RibbonTab)().Single(Function(r) TypeOf r.Tag Is T)
        Dim ribbon As Object = Part(Main, "C1RibbonMain")
        ' The tab is selected through the ribbon's own non-public SelectTab, rather than by
        ' setting a property.
        ribbon.GetType().GetMethod("SelectTab", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ribbon, {tab})
        Application.DoEvents()
    End Sub

    ''' <summary>File ▸ Log On…: fills the dialog (and the change-password boxes when a new password is given) and clicks
    ''' Log On, which first takes the focus from the box the user typed in last; a new password given after the retype is
    ''' typed into its box once the retype box is left.</summary>
    Public Sub LogOn(user As String, password As String, Optional newPassword As String = Nothing, Optional retype As String = Nothing,
                     Optional newPasswordAfterRetype As String = Nothing)
        Answers.Enqueue(Sub(dialog)
                            CType(Part(dialog, "C1TextBoxLogonUserName"), TextBox).Text = user
                            CType(Part(dialog, "C1TextBoxLogonPassword"), TextBox).Text = password
                            If newPassword IsNot Nothing Then
                                CType(Part(dialog, "C1CheckBoxChangePassword"), CheckBox).Checked = True
                                CType(Part(dialog, "C1TextBoxNewPassword"), TextBox).Text = newPassword
                                CType(Part(dialog, "C1TextBoxRetypePassword"), TextBox).Text = retype
                                ' Selecting the retype box gives it the focus, so moving the focus
                                ' on afterwards runs its leave handling.
                                CType(Part(dialog, "C1TextBoxRetypePassword"), TextBox).Select()
                                If newPasswordAfterRetype IsNot Nothing Then
                                    ' Moving the focus to the new password box leaves the retype
                                    ' box first. Only then is the new password changed, which is
                                    ' the second case of the mismatch theory.
                                    CType(Part(dialog, "C1TextBoxNewPassword"), TextBox).Select()
                                    CType(Part(dialog, "C1TextBoxNewPassword"), TextBox).Text = newPasswordAfterRetype
                                End If
                            End If
                            Dim logOnButton As Button = CType(Part(dialog, "C1ButtonLogon"), Button)
                            ' Selecting the button takes the focus from the box that was typed in
                            ' last, so that box's leave handling runs before the click.
                            logOnButton.Select()
                            logOnButton.PerformClick()
                        End Sub)
        Click("RibbonButtonAppMenuLogOn")
    End Sub

    ''' <summary>File ▸ Select Region…: OK on the region shown first, or Cancel.</summary>
    Public Sub ChooseRegion(Optional ok As Boolean = True)
        ' OK accepts whichever region the dialog has selected first.
        Answers.Enqueue(Sub(dialog) CType(Part(dialog, If(ok, "C1ButtonOk", "C1ButtonCancel")), Button).PerformClick())
        Click("RibbonButtonAppMenuSelectRegion")
    End Sub

    ''' <summary>File ▸ Set Reporting Period…: picks the year in the list and, when given, the quarter, then OK.</summary>
    Public Sub SetPeriod(year As Integer, Optional quarter As Integer = 0)
        Answers.Enqueue(Sub(dialog)
                            ' The list runs downward from the year after the current one: index 0
                            ' is Now.Year + 1, index 1 is the current year, and each earlier year
                            ' sits one further down.
                            CType(Part(dialog, "C1ListFiscalYears"), C1.Win.C1List.C1List).SelectedIndex = Now.Year + 1 - year
                            ' The radio button's name is built from the quarter number, 1 to 4. A
                            ' quarter of 0 leaves the dialog's own selection as it is.
                            If quarter > 0 Then CType(Part(dialog, "RadioButtonQuarter" & quarter), RadioButton).Checked = True
                            CType(Part(dialog, "C1ButtonOk"), Button).PerformClick()
                        End Sub)
        Click("RibbonButtonAppMenuSelectReportingPeriod")
    End Sub

    Public Function PumpUntil(done As Func(Of Boolean), Optional seconds As Integer = 8) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        ' The condition is checked before each pump, so one that is already true returns at once.
        ' The 20 ms sleep keeps the loop from spinning.
        While Not done() AndAlso Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        ' The condition is checked once more, so one that became true right at the deadline still
        ' counts.
        Return done()
    End Function

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        ' ToList runs the filter once per tick, so each newly opened modal form is marked as
        ' answered here, and only here.
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Answered.Add(f)).ToList()
            ' A form with a non-public msgbox_text field is treated as a message box: its text
            ' goes to Messages instead of its type name going to Shown.
            Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            If message Is Nothing Then Shown.Add(dialog.GetType().Name) Else Messages.Add(CStr(message.GetValue(dialog)))
            ' A message box never takes a queued answer; it is simply closed. Any other dialog
            ' takes the next queued answer, or is closed when the queue is empty.
            Dim answer As Action(Of Form) = If(message Is Nothing AndAlso Answers.Count > 0, Answers.Dequeue(), Sub(d) d.Close())
            ' BeginInvoke runs the answer after Tick returns, inside the dialog's modal loop, so a
            ' dialog opened by the answer does not block the timer handler.
            dialog.BeginInvoke(New Action(Sub()
                                              Try
                                                  answer(dialog)
                                              Catch ex As Exception
                                                  ' A failing answer adds its exception text to
                                                  ' Messages and closes the dialog, so the modal loop
                                                  ' ends and tests that compare Messages show the
                                                  ' exception.
                                                  Messages.Add(ex.ToString())
                                                  dialog.Close()
                                              End Try
                                          End Sub))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is disposed first, so no answer runs during teardown. The logout at the end
        ' leaves the next test starting logged off.
        Answerer.Dispose()
        Context.Dispose()
        InFoDatPrincipal.Logout()
    End Sub

End Class
