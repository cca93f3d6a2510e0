Imports System.Reflection
Imports C1.Win.C1Ribbon
Imports InFoDat

Public Class RibbonTests

    <Fact>
    Public Sub PressingALaterFDModeToggleRunsThatModesCommand()
        Using app As New StartedApp()
            app.LogOn("admin", "admin2015")
            app.SetPeriod(2015)
            app.ChooseRegion()
            app.SelectTab(Of StateMainFormForestDevelopment)()
            ' The Inventory toggle is pressed only after log-on, period and region are set. The
            ' panel caption then joins the region name with the mode.
            app.Click("RibbonToggleButtonFDInventory")
            Assert.Equal("Northwest Forest Development Inventory", app.Main.FDActionsListPanel.Text)
            Assert.Equal(FDTSModeType.Inventory, app.Main.FDActionsListPanel.Controls.OfType(Of FDActionListView)().Single().ReportMode)
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingAComboItemRaisesSelectedIndexChangedWithItsTag()
        Using app As New StartedApp()
            app.LogOn("admin", "admin2015")
            app.SetPeriod(2015)
            app.ChooseRegion()
            Dim combo As RibbonComboBox = app.Main.CFAReservationSelector
            ' GetView is a non-public method of RibbonItem, reached by reflection. The control it
            ' returns hosts the actual WinForms ComboBox, so the selection is made on that inner
            ' box rather than on the ribbon item.
            Dim view As Control = CType(GetType(RibbonItem).GetMethod("GetView", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(combo, Nothing), Control)
            ' The position of Cedar River in the ribbon's item list is used as the inner ComboBox
            ' index, which relies on both lists keeping the same order.
            view.Controls.OfType(Of ComboBox)().Single().SelectedIndex = combo.Items.Cast(Of RibbonItem)().ToList().FindIndex(Function(i) i.Text = "Cedar River")
            ' DoEvents lets the messages posted by the index change run before the asserts.
            Application.DoEvents()
            Assert.Equal("Cedar River", combo.SelectedItem.Text)
            ' CR01 is the reservation code the CFA edit control is expected to receive from the
            ' chosen item's tag.
            Assert.Equal("CR01", app.Main.CFAEntryPanel.Controls.OfType(Of CatalogOfForestAcresEdit)().Single().ReservationCode)
        End Using
    End Sub

End Class
