' A dialog that lists a title for each FMIPSegmentType value and records which one the user picks.
' On load the list box is filled in enum order, and each selection change copies the list index
' into a field. OK or Cancel sets DialogResult and closes the form, and SelectedCategory then
' exposes the stored index. That index is the position of the chosen title in the order
' Enum.GetValues gives.
Imports log4net
Imports System.Reflection

Public Class SelectNeedSegment

#Region " Fields "

  Private Logger As ILog = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType)

#End Region

#Region " Public Methods "

  Public Sub New()
    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
  End Sub

#End Region

#Region " Private Methods "

  Private Sub SelectNeedSegment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Logger.Debug("X---X SelectNeedSegment_Load - Start")
    CategoryListBox.Items.Clear()
    ' Enum.GetValues returns the values sorted by their underlying number, so list positions
    ' follow that order.
    For Each ftype As FMIPSegmentType In [Enum].GetValues(GetType(FMIPSegmentType))
      CategoryListBox.Items.Add(GetFMIPStatusTitleForType(ftype))
    Next
    Logger.Debug("X---X SelectNeedSegment_Load - End")
  End Sub

  ''' <summary>
  ''' The title for the Segment Type.
  ''' </summary>
  ''' <param name="index">The Segment Type.</param>
  ''' <returns>The title for the Segment Type as a string.</returns>
  Private Function GetFMIPStatusTitleForType(ByVal index As FMIPSegmentType) As String
    Logger.Debug("X---X GetFMIPStatusTitleForType - Start")
    Dim titles() As String = {"Remote Sensing", "Forest Mapping/Digitizing", _
                              "Field Inventory", "Inventory Analysis", "Forest History", _
                              "Integrated Resources Management Plan", _
                              "Forest Management Plan", _
                              "Environmental Assessment"}

    ' The enum's underlying integer indexes the eight-entry array directly, so a value outside 0
    ' to 7 throws IndexOutOfRangeException.
    Return titles(index)
  End Function

  ''' <summary>
  ''' This stays 0 until the first selection change, and it becomes -1 if the list selection is
  ''' cleared.
  ''' </summary>
  Private _selectedNeedCategory As Integer

  Public ReadOnly Property SelectedCategory() As Integer
    Get
      Return _selectedNeedCategory
    End Get
  End Property

  Private Sub CategoryListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategoryListBox.SelectedIndexChanged
    Logger.Debug("X---X CategoryListBox_SelectedIndexChanged - Start")
    _selectedNeedCategory = CategoryListBox.SelectedIndex
    Logger.Debug("X---X CategoryListBox_SelectedIndexChanged - End")
  End Sub

  Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
    Logger.Debug("X---X OKButton_Click - Start")
    ' A caller using ShowDialog receives OK and can then read SelectedCategory.
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
    Logger.Debug("X---X OKButton_Click - End")
  End Sub

  Private Sub CancelButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton1.Click
    Logger.Debug("X---X CancelButton1_Click - Start")
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
    Logger.Debug("X---X CancelButton1_Click - End")
  End Sub

#End Region

End Class
