Imports log4net
Imports System.Reflection

''' <summary>
''' Modal editor for one FMIPSegmentNeedItem. The category is shown read-only; only the need year
''' and the two fund amounts can be changed.
''' </summary>
Public Class FMIPNeedEdit

#Region " Fields "

  Private _SegmentNeed As FMIPSegmentNeedItem
  ''' <summary>
  ''' Set by any text edit and passed to EnableOKApplyButtons to decide whether OK is enabled.
  ''' </summary>
  Private _hasChanged As Boolean = False

  Private Logger As ILog = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType)

#End Region

#Region " Public Methods "

  Public Sub New(ByVal segmentneed As FMIPSegmentNeedItem)
    Logger.Debug("X---X New - Start")
    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    _SegmentNeed = segmentneed

    ' Assigning these texts raises TextChanged on each box, so OnTextChangedFundsTextBox runs
    ' during construction as well as on user edits.
    With _SegmentNeed
      CategoryLabel.Text = GetFMIPStatusTitleForType(.FMIPSegment)
      NeedYearTextBox.Text = .NeedYear.ToString
      AvailableFundsTextBox.Text = .AvailableFunds.ToString
      NeededFundsTextBox.Text = .NeededFunds.ToString

    End With
    _hasChanged = False
    Logger.Debug("X---X New - End")
  End Sub
#End Region

#Region " Private Methods "

  ''' <summary>
  ''' The title for the Segment Type.
  ''' </summary>
  ''' <param name="index">The Segment Type.</param>
  ''' <returns>The title for the Segment Type as a string.</returns>
  Private Function GetFMIPStatusTitleForType(ByVal index As FMIPSegmentType) As String
    Logger.Debug("X---X GetFMIPStatusTitleForType - Start")
    ' Order must match FMIPSegmentType's underlying values, because the type value is used
    ' directly as the array index. A value outside 0 to 7 throws IndexOutOfRangeException.
    Dim titles() As String = {"Remote Sensing", "Forest Mapping/Digitizing", _
                              "Field Inventory", "Inventory Analysis", "Forest History", _
                              "Integrated Resources Management Plan", _
                              "Forest Management Plan", _
                              "Environmental Assessment"}

    Logger.Debug("X---X GetFMIPStatusTitleForType - End")
    Return titles(index)
  End Function

  ''' <summary>
  ''' Initialize the Form.
  ''' </summary>
  Private Sub FMIPNeedEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Logger.Debug("X---X FMIPNeedEdit_Load - Start")
    If _SegmentNeed.IsNew Then
      Me.Text = "FMIP Needs Add"
    Else
      Me.Text = "FMIP Needs Edit"
    End If
    ' Example: "FMIP Needs Edit - " followed by the application title.
    Me.Text = String.Format("{0} - {1}", Me.Text, My.Application.Info.Title)
    EnableOKApplyButtons(_hasChanged)
    Logger.Debug("X---X FMIPNeedEdit_Load - End")
  End Sub

  ''' <summary>
  ''' Enable/disable the OK button
  ''' </summary>
  ''' <param name="enable">a Boolean indicating whether or not the button
  ''' should be enabled</param>
  Private Sub EnableOKApplyButtons(ByVal enable As Boolean)
    Logger.Debug("X---X EnableOKApplyButtons - Start")
    OKButton.Enabled = enable
    Logger.Debug("X---X EnableOKApplyButtons - End")
  End Sub

  ''' <summary>
  ''' Save the need values
  ''' </summary>
  Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
    Logger.Debug("X---X OKButton_Click - Start")
    ' Only OK writes back to _SegmentNeed; Cancel leaves it unchanged. The text is assigned to the
    ' item's properties exactly as typed.
    With _SegmentNeed
      .NeedYear = NeedYearTextBox.Text
      .AvailableFunds = AvailableFundsTextBox.Text
      .NeededFunds = NeededFundsTextBox.Text
    End With
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
    Logger.Debug("X---X OKButton_Click - End")
  End Sub

  ''' <summary>
  ''' Cancel the Form's action
  ''' </summary>
  Private Sub CancelButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton1.Click
    Logger.Debug("X---X CancelButton1_Click - Start")
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
    Logger.Debug("X---X CancelButton1_Click - End")
  End Sub

  ''' <summary>
  ''' Enable the OK button when a change is made to one of the
  ''' need values.
  ''' </summary>
  Private Sub OnTextChangedFundsTextBox(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles NeededFundsTextBox.TextChanged, _
            AvailableFundsTextBox.TextChanged, NeedYearTextBox.TextChanged
    Logger.Debug("X---X OnTextChangedFundsTextBox - Start")
    ' Never reset to False, so once set, OK stays enabled for the life of the form.
    _hasChanged = True
    EnableOKApplyButtons(_hasChanged)
    Logger.Debug("X---X OnTextChangedFundsTextBox - End")
  End Sub

#End Region

End Class
