Partial Class RibbonFormMain
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Declaraciones"
    Private WithEvents C1CommandAppMenuSelectRegion As C1.Win.C1Command.C1Command
    Private WithEvents C1CommandAppMenuSelectReportPeriod As C1.Win.C1Command.C1Command

    Private WithEvents RibbonLabelStatusBarRegion As C1.Win.C1Ribbon.RibbonLabel
    Private WithEvents RibbonSeparatorLeftStatusBar1 As C1.Win.C1Ribbon.RibbonSeparator
    Private WithEvents RibbonLabelStatusBarPeriod As C1.Win.C1Ribbon.RibbonLabel

    ' Pestaña CFA
    Private WithEvents RibbonGroupCFAReservations As C1.Win.C1Ribbon.RibbonGroup
    Private WithEvents RibbonComboBoxCFAReservations As C1.Win.C1Ribbon.RibbonComboBox

    ' Pestaña FMIP
    Private WithEvents RibbonGroupFMIPReservations As C1.Win.C1Ribbon.RibbonGroup
    Private WithEvents RibbonComboBoxFMIPReservations As C1.Win.C1Ribbon.RibbonComboBox

    ' Barras
    Friend WithEvents RibbonBottomToolBar1 As C1.Win.C1Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonTopToolBar1 As C1.Win.C1Ribbon.RibbonTopToolBar

    ' Contenedor UserControl CFA
    Private WithEvents C1SplitContainerCFAContent As C1.Win.C1SplitContainer.C1SplitContainer
    Private WithEvents C1SplitterPanelCFAContent As C1.Win.C1SplitContainer.C1SplitterPanel

    ' Pestaña CFA
    Private WithEvents RibbonGroupCFAReports As C1.Win.C1Ribbon.RibbonGroup
    Private WithEvents RibbonComboBoxCFAReports As C1.Win.C1Ribbon.RibbonComboBox

    ' Pestaña FD
    Private WithEvents RibbonGroupFDReports As C1.Win.C1Ribbon.RibbonGroup
    Private WithEvents RibbonComboBoxFDReports As C1.Win.C1Ribbon.RibbonComboBox

    ' Pestaña T&S
    Private WithEvents RibbonGroupTSReports As C1.Win.C1Ribbon.RibbonGroup
    Private WithEvents RibbonComboBoxTSReports As C1.Win.C1Ribbon.RibbonComboBox

    ' Pestaña FMIP
    Private WithEvents RibbonGroupFMIPReports As C1.Win.C1Ribbon.RibbonGroup
    Private WithEvents RibbonComboBoxFMIPReports As C1.Win.C1Ribbon.RibbonComboBox

    ' Pestaña FD
    ' Grupo modo FD
    Private WithEvents RibbonGroupFDMode As C1.Win.C1Ribbon.RibbonGroup
    Private WithEvents RibbonToggleButtonFDAccomplishments As C1.Win.C1Ribbon.RibbonToggleButton
    Private WithEvents RibbonToggleButtonFDInventory As C1.Win.C1Ribbon.RibbonToggleButton
    Private WithEvents RibbonToggleButtonFDRequests As C1.Win.C1Ribbon.RibbonToggleButton

    ' Pestaña FD
    ' Grupo de gestión de acciones FD
    Private WithEvents RibbonGroupFDActionsManagement As C1.Win.C1Ribbon.RibbonGroup
    Private WithEvents RibbonButtonFDActionEdit As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents RibbonButtonFDActionAdd As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents RibbonButtonFDActionRemove As C1.Win.C1Ribbon.RibbonButton

    ' Pestaña FD
    ' Contenedor UserControl Action
    Private WithEvents C1SplitContainerFDActionContent As C1.Win.C1SplitContainer.C1SplitContainer
    Private WithEvents C1SplitterPanelFDActionsList As C1.Win.C1SplitContainer.C1SplitterPanel
    Private WithEvents C1SplitterPanelFDActionEdit As C1.Win.C1SplitContainer.C1SplitterPanel

    ' Pestaña T&S
    ' Contenedor UserControl Action
    Private WithEvents C1SplitContainerTSActionContent As C1.Win.C1SplitContainer.C1SplitContainer
    Private WithEvents C1SplitterPanelTSActionsList As C1.Win.C1SplitContainer.C1SplitterPanel
    Private WithEvents C1SplitterPanelTSActionEdit As C1.Win.C1SplitContainer.C1SplitterPanel

    ' Pestaña T&S
    ' Grupo de gestión de acciones T&S
    Private WithEvents RibbonGroupTSActionsManagement As C1.Win.C1Ribbon.RibbonGroup
    Private WithEvents RibbonButtonTSActionEdit As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents RibbonButtonTSActionAdd As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents RibbonButtonTSActionRemove As C1.Win.C1Ribbon.RibbonButton

    ' Pestaña FMIP
    ' Contenedor UserControl FMIP
    Private WithEvents C1SplitContainerFMIPContent As C1.Win.C1SplitContainer.C1SplitContainer
    Private WithEvents C1SplitterPanelFMIPContentMain As C1.Win.C1SplitContainer.C1SplitterPanel

    ' Grupo modo FMIP
    Private WithEvents RibbonGroupFMIPMode As C1.Win.C1Ribbon.RibbonGroup
    Private WithEvents RibbonGroupFMIPActionsManagement As C1.Win.C1Ribbon.RibbonGroup
    Private WithEvents RibbonButtonFMIPActionEdit As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents RibbonButtonFMIPActionAdd As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents RibbonButtonFMIPActionRemove As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents C1SplitterPanelFMIPContentDetail As C1.Win.C1SplitContainer.C1SplitterPanel
    Private WithEvents RibbonComboBoxFMIPComponents As C1.Win.C1Ribbon.RibbonComboBox
    Private WithEvents RibbonToggleButtonFMIPStatus As C1.Win.C1Ribbon.RibbonToggleButton
#End Region

End Class
