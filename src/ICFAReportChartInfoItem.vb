''' <summary>
''' Defines the apis for the view/info model class
''' </summary>
Public Interface ICFAReportChartInfoItem

    ReadOnly Property ID As String      ' The key for the associated item

    ''' <summary>
    ''' Descriptive fields that identify and label the chart row; all are read-only, so their values
    ''' can only come from the implementing class.
    ''' </summary>
    ReadOnly Property Period As String
    ReadOnly Property TypeTitle As String
    ReadOnly Property AreaTitle As String
    ''' <summary>
    ''' Boolean, unlike the other descriptive fields here, which are all strings.
    ''' </summary>
    ReadOnly Property TrustReservation As Boolean
    ReadOnly Property ProgramCategory As String
    ReadOnly Property ProgramType As String
    ReadOnly Property States As String
    ReadOnly Property Region As String
    ReadOnly Property Agency As String
    ReadOnly Property Reservation As String

    ''' <summary>
    ''' Totals in acres, typed Double; the interface does not tie them to the detailed acreage
    ''' properties further down.
    ''' </summary>
    ReadOnly Property SumReservationAcres As Double
    ReadOnly Property SumNonForestAcres As Double
    ReadOnly Property SumForestAcres As Double

    ''' <summary>
    ''' Typed String rather than Double, unlike the three sums above, so it must be parsed before
    ''' any arithmetic.
    ''' </summary>
    ReadOnly Property SumReservations As String

    ReadOnly Property ForestAcres As Double
    ReadOnly Property UnrvAcres As Double
    ReadOnly Property ResvAcres As Double

    ''' <summary>
    ''' From here on each name joins segments such as UNRV or RESV, Accs or Inac, Timb or Wood;
    ''' nothing in the interface makes finer values add up to coarser ones.
    ''' </summary>
    ReadOnly Property UNRVAccs_Acres As Double
    ReadOnly Property UNRVInac_Acres As Double

    ReadOnly Property RESVAccs_Acres As Double
    ReadOnly Property RESVInac_Acres As Double

    ReadOnly Property UNRVAccsTimb_Acres As Double
    ReadOnly Property UNRVAccsWood_Acres As Double

    ReadOnly Property UNRVInacTimb_Acres As Double
    ReadOnly Property UNRVInacWood_Acres As Double

    ReadOnly Property RESVAccsTimb_Acres As Double
    ReadOnly Property RESVAccsWood_Acres As Double

    ReadOnly Property RESVInacTimb_Acres As Double
    ReadOnly Property RESVInacWood_Acres As Double

    ReadOnly Property UNRVAccsTimbComm_Acres As Double
    ReadOnly Property UNRVAccsTimbNcom_Acres As Double

    ReadOnly Property UNRVAccsWoodComm_Acres As Double
    ReadOnly Property UNRVAccsWoodNcom_Acres As Double

    ReadOnly Property UNRVInacTimbProd_Acres As Double
    ReadOnly Property UNRVInacTimbUnpr_Acres As Double

    ReadOnly Property UNRVInacWoodProd_Acres As Double
    ReadOnly Property UNRVInacWoodUnpr_Acres As Double

    ReadOnly Property RESVAccsTimbProd_Acres As Double
    ReadOnly Property RESVAccsTimbUnpr_Acres As Double

    ReadOnly Property RESVAccsWoodProd_Acres As Double
    ReadOnly Property RESVAccsWoodUnpr_Acres As Double

    ReadOnly Property RESVInacTimbProd_Acres As Double
    ReadOnly Property RESVInacTimbUnpr_Acres As Double

    ReadOnly Property RESVInacWoodProd_Acres As Double
    ReadOnly Property RESVInacCWoodUnpr_Acres As Double

    ''' <summary>
    ''' Int16 caps the value at 32767.
    ''' </summary>
    ReadOnly Property RevisionYear As Int16
End Interface
