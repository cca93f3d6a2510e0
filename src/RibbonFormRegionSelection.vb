' Modal dialog that lets the user pick one region from a list the caller supplies. The caller
' assigns RegionSelectionList before showing the form. Load copies each item's Name into
' C1ListRegions and preselects the first entry, and RowChange maps the highlighted text back to
' the matching item. The OK and Cancel buttons set DialogResult and close. Afterwards the caller
' reads SelectedRegion and checks DialogResult to tell a confirmed choice from a cancel.
Imports Csla

Public Class RibbonFormRegionSelection
#Region "Class Members & Constructors :"
    '======================================================
    Private DialogSelectedRegion As IRegionListItem

    Private Logger As log4net.ILog


    Sub New()

        '------------------------------------------------------------
        Me.Logger = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

        Me.Logger.Debug("X---X New - Start")

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Initialisieren Sie alle Komponenten in InitializeComponent() bedingt durch den 
        ' Aufruf.

        Me.Logger.Debug("X---X New - End")
    End Sub
#End Region

#Region "Properties :"
    '======================================================
    Private _RegionSelectionList As IRegionList

    Public Property RegionSelectionList() As IRegionList
        Get
            Return _RegionSelectionList
        End Get
        Set(value As IRegionList)
            _RegionSelectionList = value
        End Set
    End Property

    Public ReadOnly Property SelectedRegion() As IRegionListItem
        Get
            Return DialogSelectedRegion
        End Get
    End Property

#End Region

#Region "Methods :"
    '======================================================
    Private Sub DialogRegionSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Logger.Debug("X---X DialogRegionSelection_Load - Start")

        ' RegionSelectionList must be set before Load and must be a RegionList, otherwise
        ' DirectCast throws. Names are added in list order.
        For Each _IRegionListItem As IRegionListItem In DirectCast(Me.RegionSelectionList, RegionList)
            Me.C1ListRegions.AddItem(_IRegionListItem.Name)
        Next

        Me.C1ListRegions.SelectedIndex = 0

        ' Mirrors the preselected row, so SelectedRegion is valid even if the user confirms
        ' without touching the list. An empty list makes this index fail.
        Me.DialogSelectedRegion = DirectCast(Me.RegionSelectionList, RegionList)(0)

        Me.Logger.Debug("X---X DialogRegionSelection_Load - End")
    End Sub

    Private Sub C1ButtonOk_Click(sender As Object, e As EventArgs) Handles C1ButtonOk.Click
        Me.Logger.Debug("X---X C1ButtonOk_Click - Start")

        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

        Me.Logger.Debug("X---X C1ButtonOk_Click - End")
    End Sub

    Private Sub C1ButtonCancel_Click(sender As Object, e As EventArgs) Handles C1ButtonCancel.Click
        Me.Logger.Debug("X---X C1ButtonCancel_Click - Start")

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

        Me.Logger.Debug("X---X C1ButtonCancel_Click - End")
    End Sub

    Private Sub C1ListRegions_RowChange(sender As Object, e As EventArgs) Handles C1ListRegions.RowChange

        Me.Logger.Debug("X---X C1ListRegions_RowChange - Start")

        ' Matching is by name rather than by row, so with duplicate names the first item wins: two
        ' entries named North both resolve to the earlier one. If nothing matches, the previous
        ' selection is kept.
        For Each _IRegionListItem As IRegionListItem In DirectCast(Me.RegionSelectionList, RegionList)
            If _IRegionListItem.Name.Equals(Me.C1ListRegions.SelectedText) Then
                Me.DialogSelectedRegion = _IRegionListItem
                Exit For
            End If
        Next

        Me.Logger.Debug("X---X C1ListRegions_RowChange - End")
    End Sub
#End Region
End Class
