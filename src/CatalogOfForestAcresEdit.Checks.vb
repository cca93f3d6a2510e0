' Checks the acreage breakdown on this edit control and handles its closing buttons. CheckCFA
' reads pairs of masked text boxes as numbers, checks that each pair adds up to the total box
' above it, and lists every mismatch in a bulleted error box that is shown only when at least one
' check fails. OK saves through UpdateCFAData and then raises ViewClosed. Cancel first offers to
' save when CFADataChanged is set, then raises ViewClosed either way. The theme handler keeps the
' error box and one-pixel labels in step with the theme colours.
Option Strict On
Imports log4net

Partial Public Class CatalogOfForestAcresEdit
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub ViewClosedEventHandler(ByVal sender As Object, ByVal e As EventArgs)


#Region "Subs"

    ''' <summary>
    ''' Runs sixteen checks, each comparing a parent total with the sum of its two child boxes. The
    ''' checks go down the tree: Reservation = Forest + Non-forest, Forest = Unreserved + Reserved,
    ''' then accessible/inaccessible, timber/woodland and the last level of splits. Every failing
    ''' check is kept, so the user sees all mismatches at once rather than only the first.
    ''' </summary>
    Private Sub CheckCFA()
        Logger.Debug("X---X CheckCFA - Start")

        ' Sums to verify with broken down acres entries
        Dim BreakdownSum As New Collection
        ' CDbl throws on empty or non-numeric text and parses with the current culture, so every
        ' box must hold a number before this runs. Each sum is rounded to two decimals so
        ' floating-point noise cancels: 0.1 + 0.2 gives 0.30000000000000004, which rounds to 0.3
        ' and equals a total typed as 0.3. The total box itself is compared unrounded.
        Dim FLResAcres As Double = Math.Round(CDbl(MaskedTextBoxForestAcres.Text) + CDbl(MaskedTextBoxNonForestAcres.Text), 2)
        ' This sum of unreserved and reserved acres is the one compared with Forest Acres below;
        ' match each local to its check by the boxes it adds, not by its name.
        Dim FLNonResAcres As Double = Math.Round(CDbl(MaskedTextBoxUnrvAcres.Text) + CDbl(MaskedTextBoxResvAcres.Text), 2)
        Dim FLNonResUnrv As Double = Math.Round(CDbl(MaskedTextBoxUNRVAccs.Text) + CDbl(MaskedTextBoxUNRVInac.Text), 2)
        Dim FLNonResResv As Double = Math.Round(CDbl(MaskedTextBoxRESVAccs.Text) + CDbl(MaskedTextBoxRESVInac.Text), 2)
        Dim FLNonResUnrvInaccTi As Double = Math.Round(CDbl(MaskedTextBoxUNRVAccsTimb.Text) + CDbl(MaskedTextBoxUNRVAccsWood.Text), 2)
        Dim FLNonResResvAccsWood As Double = Math.Round(CDbl(MaskedTextBoxUNRVInacTimb.Text) + CDbl(MaskedTextBoxUNRVInacWood.Text), 2)
        Dim FLNonResUnrvInaccTiProd As Double = Math.Round(CDbl(MaskedTextBoxRESVAccsTimb.Text) + CDbl(MaskedTextBoxRESVAccsWood.Text), 2)
        Dim FLNonResResvInaccTi As Double = Math.Round(CDbl(MaskedTextBoxRESVInacTimb.Text) + CDbl(MaskedTextBoxRESVInacWood.Text), 2)
        Dim FLNonResUnrvInaccWo As Double = Math.Round(CDbl(MaskedTextBoxUNRVAccsTimbComm.Text) + CDbl(MaskedTextBoxUNRVAccsTimbNcom.Text), 2)
        Dim FLNonResResvInaccWo As Double = Math.Round(CDbl(MaskedTextBoxUNRVAccsWoodComm.Text) + CDbl(MaskedTextBoxUNRVAccsWoodNcom.Text), 2)
        Dim FLNonResUnrvInaccTiWoProd As Double = Math.Round(CDbl(MaskedTextBoxUNRVInacTimbProd.Text) + CDbl(MaskedTextBoxUNRVInacTimbUnpr.Text), 2)
        Dim FLNonResResvInaccTiWoProd As Double = Math.Round(CDbl(MaskedTextBoxUNRVInacWoodProd.Text) + CDbl(MaskedTextBoxUNRVInacWoodUnpr.Text), 2)
        Dim FLNonResUnrvAccsTimbProdNcom As Double = Math.Round(CDbl(MaskedTextBoxRESVAccsTimbProd.Text) + CDbl(MaskedTextBoxRESVAccsTimbUnpr.Text), 2)
        Dim FLNonResResvAccsTimbProd As Double = Math.Round(CDbl(MaskedTextBoxRESVAccsWoodProd.Text) + CDbl(MaskedTextBoxRESVAccsWoodUnpr.Text), 2)
        Dim FLNonResUnrvAccsTimbProdUnrv As Double = Math.Round(CDbl(MaskedTextBoxRESVInacTimbProd.Text) + CDbl(MaskedTextBoxRESVInacTimbUnpr.Text), 2)
        Dim FLNonResResvAccsTimbUnrv As Double = Math.Round(CDbl(MaskedTextBoxRESVInacWoodProd.Text) + CDbl(MaskedTextBoxRESVInacWoodUnpr.Text), 2)

        ' Reservation Acres
        If FLResAcres <> CDbl(MaskedTextBoxReservationAcres.Text) Then BreakdownSum.Add("[Box (1)]  Reservation Acres not equal to breakdown", )
        ' Forest Acres
        If FLNonResAcres <> CDbl(MaskedTextBoxForestAcres.Text) Then BreakdownSum.Add("[Box (2)]  Forest Acres not equal to breakdown", )
        ' Non Reserved Acres
        If FLNonResUnrv <> CDbl(MaskedTextBoxUnrvAcres.Text) Then BreakdownSum.Add("[Box (4)]  Unreserved Total not equal to breakdown", )
        ' Reserved Acres
        If FLNonResResv <> CDbl(MaskedTextBoxResvAcres.Text) Then BreakdownSum.Add("[Box (5)]  Reserved Total not equal to breakdown", )
        ' Non Reserved Accessible
        If FLNonResUnrvInaccTi <> CDbl(MaskedTextBoxUNRVAccs.Text) Then BreakdownSum.Add("[Box (6)]  Unreserved - Accessible not equal to breakdown", )
        ' Non Reserved Inaccessible
        If FLNonResResvAccsWood <> CDbl(MaskedTextBoxUNRVInac.Text) Then BreakdownSum.Add("[Box (7)]  Unreserved - Inaccessible not equal to breakdown", )
        ' Reserved Accessible
        If FLNonResUnrvInaccTiProd <> CDbl(MaskedTextBoxRESVAccs.Text) Then BreakdownSum.Add("[Box (8)]  Reserved - Accessible not equal to breakdown", )
        ' Reserved Inaccessible
        If FLNonResResvInaccTi <> CDbl(MaskedTextBoxRESVInac.Text) Then BreakdownSum.Add("[Box (9)]  Reserved - Inaccessible not equal to breakdown", )
        ' Non Reserved Accessible Timber
        If FLNonResUnrvInaccWo <> CDbl(MaskedTextBoxUNRVAccsTimb.Text) Then BreakdownSum.Add("[Box (10)]  Unreserved - Accessible - Timber not equal to breakdown", )
        ' Non Reserved Accessible Woodland
        If FLNonResResvInaccWo <> CDbl(MaskedTextBoxUNRVAccsWood.Text) Then BreakdownSum.Add("[Box (11)]  Unreserved - Accessible - Woodland not equal to breakdown", )
        ' Non Reserved Inaccessible Timberland
        If FLNonResUnrvInaccTiWoProd <> CDbl(MaskedTextBoxUNRVInacTimb.Text) Then BreakdownSum.Add("[Box (12)]  Unreserved - Inaccessible - Timberland not equal to breakdown", )
        ' Non Reserved Inaccessible Woodland
        If FLNonResResvInaccTiWoProd <> CDbl(MaskedTextBoxUNRVInacWood.Text) Then BreakdownSum.Add("[Box (13)]  Unreserved - Inaccessible - Woodland not equal to breakdown", )
        ' Reserved Accessible Timberland
        If FLNonResUnrvAccsTimbProdNcom <> CDbl(MaskedTextBoxRESVAccsTimb.Text) Then BreakdownSum.Add("[Box (14)]  Reserved - Accessible - Timberland not equal to breakdown", )
        ' Reserved Accessible Woodland
        If FLNonResResvAccsTimbProd <> CDbl(MaskedTextBoxRESVAccsWood.Text) Then BreakdownSum.Add("[Box (15)]  Reserved - Accessible - Woodland not equal to breakdown", )
        ' Reserved Inaccessible Timberland
        If FLNonResUnrvAccsTimbProdUnrv <> CDbl(MaskedTextBoxRESVInacTimb.Text) Then BreakdownSum.Add("[Box (16)]  Reserved - Inaccessible - Timberland not equal to breakdown", )
        ' Reserved Inaccessible Woodland
        If FLNonResResvAccsTimbUnrv <> CDbl(MaskedTextBoxRESVInacWood.Text) Then BreakdownSum.Add("[Box (17)]  Reserved - Inaccessible - Woodland not equal to breakdown", )

        ' Check and display errors
        ErrorsRichTextBox.Rtf = String.Empty
        ' The box was emptied just above, so when every check passes it is hidden with no stale
        ' messages left in it.
        If BreakdownSum.Count > 0 Then
            Dim strError As String = String.Empty
            For Each strItem As String In BreakdownSum
                ' Each message ends with a newline, so each one becomes its own paragraph and gets
                ' its own bullet below.
                strError = strError & strItem & Environment.NewLine
            Next
            ErrorsRichTextBox.Text = strError
            ' Selecting all of the text applies the bullet and the 15-pixel hanging indent to
            ' every message line in one step.
            ErrorsRichTextBox.SelectAll()
            ErrorsRichTextBox.SelectionBullet = True
            ErrorsRichTextBox.SelectionHangingIndent = 15
            GroupBoxErrors.Visible = True
        Else
            GroupBoxErrors.Visible = False
        End If

        Logger.Debug("X---X CheckCFA - End")
    End Sub

    ''' <summary>
    ''' Asks once whether to save. Yes saves through UpdateCFAData and No returns without saving;
    ''' neither answer stops the caller from closing afterwards.
    ''' </summary>
    Private Sub UnsavedDataWarning()
        Logger.Debug("X---X UnsavedDataWarning - Start")
        If MessageBox.Show("Data changed but not saved. Do you want to save changes?", _
            "Save Changes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            UpdateCFAData()
        End If
        Logger.Debug("X---X UnsavedDataWarning - End")
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Runs each time the theme controller styles a control. The error box takes this control's
    ''' background and the text colour of LabelForestAcres.
    ''' </summary>
    Private Sub C1ThemeControllerView_ObjectThemeApplied(ByVal sender As C1.Win.C1Themes.C1ThemeController, ByVal e As C1.Win.C1Themes.ObjectThemeEventArgs) Handles C1ThemeControllerView.ObjectThemeApplied
        Logger.Debug("X---X C1ThemeControllerView_ObjectThemeApplied - Start")
        ErrorsRichTextBox.BackColor = Me.BackColor
        ErrorsRichTextBox.ForeColor = LabelForestAcres.ForeColor
        ' A label exactly 1 pixel wide or high shows only its background, so that background is
        ' filled with the same text colour; a label 2 pixels high is left as the theme set it.
        If TypeOf e.Object Is System.Windows.Forms.Label AndAlso
            (DirectCast(e.Object, System.Windows.Forms.Label).Width = 1 OrElse DirectCast(e.Object, System.Windows.Forms.Label).Height = 1) Then
            DirectCast(e.Object, System.Windows.Forms.Label).BackColor = LabelForestAcres.ForeColor
        End If
        Logger.Debug("X---X C1ThemeControllerView_ObjectThemeApplied - End")
    End Sub

    ''' <summary>
    ''' Saves unconditionally, then logs and raises ViewClosed; if UpdateCFAData throws, neither the
    ''' log entry nor the event happens.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Logger.Debug("X---X OKButton_Click - Start")
        UpdateCFAData()
        Logger.Info(String.Format("CFA data edit saved for {0}", ReservationCode))
        RaiseEvent ViewClosed(Me, New EventArgs())
        Logger.Debug("X---X OKButton_Click - End")
    End Sub

    ''' <summary>
    ''' Offers to save only when CFADataChanged is set. The cancel is logged and ViewClosed is
    ''' raised whatever the user answers.
    ''' </summary>
    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton1.Click
        Logger.Debug("X---X CancelButton_Click - Start")
        If CFADataChanged Then UnsavedDataWarning()
        Logger.Info(String.Format("CFA data edit cancelled for {0}", ReservationCode))
        RaiseEvent ViewClosed(Me, New EventArgs())
        Logger.Debug("X---X CancelButton_Click - End")
    End Sub

#End Region

End Class
