Partial Class CatalogOfForestAcresEdit
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents LabelPlanningYearText As Label
    Friend WithEvents LabelReservationName As Label
    Friend WithEvents LabelAgencyName As Label
    Friend WithEvents LabelReservationCodeText As Label
    Friend WithEvents LabelAgencyCodeText As Label
    Public WithEvents MaskedTextBoxReservationAcres As MaskedTextBox
    Public WithEvents MaskedTextBoxForestAcres As MaskedTextBox
    Public WithEvents MaskedTextBoxNonForestAcres As MaskedTextBox
    Public WithEvents MaskedTextBoxUnrvAcres As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVAccs As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVAccsTimb As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVAccsWood As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVAccsTimbComm As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVAccsTimbNcom As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVAccsWoodComm As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVAccsWoodNcom As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVInac As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVInacTimb As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVInacWood As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVInacTimbProd As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVInacTimbUnpr As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVInacWoodProd As MaskedTextBox
    Public WithEvents MaskedTextBoxUNRVInacWoodUnpr As MaskedTextBox
    Public WithEvents MaskedTextBoxResvAcres As MaskedTextBox
    Public WithEvents MaskedTextBoxRESVAccs As MaskedTextBox
    Public WithEvents MaskedTextBoxRESVInac As MaskedTextBox
    Public WithEvents MaskedTextBoxRESVAccsTimb As MaskedTextBox
    Public WithEvents MaskedTextBoxRESVAccsWood As MaskedTextBox
    Public WithEvents MaskedTextBoxRESVAccsTimbProd As MaskedTextBox
    Public WithEvents MaskedTextBoxRESVAccsTimbUnpr As MaskedTextBox
    Public WithEvents MaskedTextBoxRESVAccsWoodProd As MaskedTextBox
    Public WithEvents MaskedTextBoxRESVAccsWoodUnpr As MaskedTextBox
    Public WithEvents MaskedTextBoxRESVInacWood As MaskedTextBox
End Class
