' Builds one read-only row of forest acreage figures for a chart report from the current row of an
' OLE DB data reader. The constructor passes the reader to Fetch, which copies each named column
' into a private field. Wherever a column holds DBNull, the field keeps its default of an empty
' string, zero or False. Fetch also builds several display strings from pairs of columns, such as
' a code and a name. The public properties only return those fields, except Reservation, which
' shortens its text when read. The reader must already be on a row, and the columns Fetch names
' must exist in its result set.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports Csla.Core

''' <summary>
''' Has no setters and no public methods other than the constructor, so an instance's values are
''' fixed once Fetch returns; every property is exposed through ICFAReportChartInfoItem.
''' </summary>
Public Class CFAChartInfoItem
    Implements ICFAReportChartInfoItem


#Region " Mapped Database Properties "
    ''' <summary>
    ''' Summary values: ID holds the full reservation code, Period and the titles are built text,
    ''' and the Sum fields hold totals read directly from the row; the empty-string and zero
    ''' defaults are what callers see when a column is DBNull.
    ''' </summary>
    Private _ID As String = String.Empty
    Private _Period As String = String.Empty
    Private _TypeTitle As String = String.Empty
    Private _AreaTitle As String = String.Empty
    Private _SumReservationAcres As Double = 0
    Private _SumNonForestAcres As Double = 0
    Private _SumForestAcres As Double = 0
    Private _SumReservations As String = String.Empty
    Private _TrustReservation As Boolean = False

    ''' <summary>
    ''' Detail values for one row: the text fields hold composed labels, and the acreage fields are
    ''' split by the Unrv/Resv and Accs/Inac prefixes of the columns they are read from.
    ''' </summary>
    Private _ProgramCategory As String = String.Empty
    Private _ProgramType As String = String.Empty
    Private _States As String = String.Empty
    Private _Region As String = String.Empty
    Private _Agency As String = String.Empty
    Private _Reservation As String = String.Empty
    Private _ForestAcres As Double = 0
    Private _UnrvAcres As Double = 0
    Private _ResvAcres As Double = 0
    Private _UnrvAccs_Acres As Double = 0
    Private _UnrvInac_Acres As Double = 0
    Private _ResvAccs_Acres As Double = 0
    Private _ResvInac_Acres As Double = 0
    Private _UnrvAccsTimb_Acres As Double = 0
    Private _UnrvAccsWood_Acres As Double = 0
    Private _UnrvInacTimb_Acres As Double = 0
    Private _UnrvInacWood_Acres As Double = 0
    Private _ResvAccsTimb_Acres As Double = 0
    Private _ResvAccsWood_Acres As Double = 0
    Private _ResvInacTimb_Acres As Double = 0
    Private _ResvInacWood_Acres As Double = 0

    ''' <summary>
    ''' Finer splits of the timber and woodland figures, read from the Comm/Ncom and Prod/Unpr
    ''' columns.
    ''' </summary>
    Private _UnrvAccsTimbComm_Acres As Double = 0
    Private _UnrvAccsTimbNcom_Acres As Double = 0
    Private _UnrvAccsWoodComm_Acres As Double = 0
    Private _UnrvAccsWoodNcom_Acres As Double = 0
    Private _UnrvInacTimbProd_Acres As Double = 0
    Private _UnrvInacTimbUnpr_Acres As Double = 0
    Private _UnrvInacWoodProd_Acres As Double = 0
    Private _UnrvInacWoodUnpr_Acres As Double = 0
    Private _ResvAccsTimbProd_Acres As Double = 0
    Private _ResvAccsTimbUnpr_Acres As Double = 0
    Private _ResvAccsWoodProd_Acres As Double = 0
    Private _ResvAccsWoodUnpr_Acres As Double = 0
    Private _ResvInacTimbProd_Acres As Double = 0
    Private _ResvInacTimbUnpr_Acres As Double = 0
    Private _ResvInacWoodProd_Acres As Double = 0
    Private _ResvInacCWoodUnpr_Acres As Double = 0
    ''' <summary>
    ''' Stays 0 when FiscalYear is DBNull; otherwise holds that column converted to Short.
    ''' </summary>
    Private _RevisionYear As Short = 0

#End Region
#Region " Public Properties "
    ''' <summary>
    ''' Returns the full reservation code, unlike Reservation, which drops the code's first four
    ''' characters and may be cut to 22 characters.
    ''' </summary>
    Public ReadOnly Property ID() As String Implements ICFAReportChartInfoItem.ID
        Get
            Return _ID
        End Get
    End Property
    ''' <summary>
    ''' Agency and Region return "code-name" labels built in Fetch. They return just the code when
    ''' the name is DBNull, and an empty string when the code is DBNull.
    ''' </summary>
    Public ReadOnly Property Agency() As String Implements ICFAReportChartInfoItem.Agency
        Get
            Return _Agency
        End Get
    End Property
    Public ReadOnly Property AreaTitle() As String Implements ICFAReportChartInfoItem.AreaTitle
        Get
            Return _AreaTitle
        End Get
    End Property
    ''' <summary>
    ''' Returns the same value as SumForestAcres, because Fetch reads the ForestAcres column into
    ''' both fields.
    ''' </summary>
    Public ReadOnly Property ForestAcres() As Double Implements ICFAReportChartInfoItem.ForestAcres
        Get
            Return _ForestAcres
        End Get
    End Property
    ''' <summary>
    ''' Empty when CurrentFiscalYear is DBNull; otherwise holds the "FY" label built in Fetch.
    ''' </summary>
    Public ReadOnly Property Period() As String Implements ICFAReportChartInfoItem.Period
        Get
            Return _Period
        End Get
    End Property

    Public ReadOnly Property ProgramCategory() As String Implements ICFAReportChartInfoItem.ProgramCategory
        Get
            Return _ProgramCategory
        End Get
    End Property
    Public ReadOnly Property ProgramType() As String Implements ICFAReportChartInfoItem.ProgramType
        Get
            Return _ProgramType
        End Get
    End Property
    Public ReadOnly Property Region() As String Implements ICFAReportChartInfoItem.Region
        Get
            Return _Region
        End Get
    End Property
    ''' <summary>
    ''' Truncates on every read rather than in Fetch, so the stored label keeps its full length. For
    ''' example, a 30-character label comes back as its first 22 characters, and a label of 22
    ''' characters or fewer comes back unchanged.
    ''' </summary>
    Public ReadOnly Property Reservation() As String Implements ICFAReportChartInfoItem.Reservation
        Get
            Dim sResv As String
            Dim maxLen As Integer = 22

            If _Reservation.Length > maxLen Then
                sResv = _Reservation.Substring(0, maxLen)
            Else
                sResv = _Reservation
            End If

            Return sResv
        End Get
    End Property
    Public ReadOnly Property RESVAccs_Acres() As Double Implements ICFAReportChartInfoItem.RESVAccs_Acres
        Get
            Return _ResvAccs_Acres
        End Get
    End Property
    Public ReadOnly Property RESVAccsTimb_Acres() As Double Implements ICFAReportChartInfoItem.RESVAccsTimb_Acres
        Get
            Return _ResvAccsTimb_Acres
        End Get
    End Property

    Public ReadOnly Property RESVAccsTimbProd_Acres() As Double Implements ICFAReportChartInfoItem.RESVAccsTimbProd_Acres
        Get
            Return _ResvAccsTimbProd_Acres
        End Get
    End Property
    Public ReadOnly Property RESVAccsTimbUnpr_Acres() As Double Implements ICFAReportChartInfoItem.RESVAccsTimbUnpr_Acres
        Get
            Return _ResvAccsTimbUnpr_Acres
        End Get
    End Property

    Public ReadOnly Property RESVAccsWood_Acres() As Double Implements ICFAReportChartInfoItem.RESVAccsWood_Acres
        Get
            Return _ResvAccsWood_Acres
        End Get
    End Property
    Public ReadOnly Property RESVAccsWoodProd_Acres() As Double Implements ICFAReportChartInfoItem.RESVAccsWoodProd_Acres
        Get
            Return _ResvAccsWoodProd_Acres
        End Get
    End Property
    Public ReadOnly Property RESVAccsWoodUnpr_Acres() As Double Implements ICFAReportChartInfoItem.RESVAccsWoodUnpr_Acres
        Get
            Return _ResvAccsWoodUnpr_Acres
        End Get
    End Property

    Public ReadOnly Property ResvAcres() As Double Implements ICFAReportChartInfoItem.ResvAcres
        Get
            Return _ResvAcres
        End Get
    End Property
    Public ReadOnly Property RESVInac_Acres() As Double Implements ICFAReportChartInfoItem.RESVInac_Acres
        Get
            Return _ResvInac_Acres
        End Get
    End Property
    Public ReadOnly Property RESVInacTimb_Acres() As Double Implements ICFAReportChartInfoItem.RESVInacTimb_Acres
        Get
            Return _ResvInacTimb_Acres
        End Get
    End Property
    Public ReadOnly Property RESVInacTimbProd_Acres() As Double Implements ICFAReportChartInfoItem.RESVInacTimbProd_Acres
        Get
            Return _ResvInacTimbProd_Acres
        End Get
    End Property
    Public ReadOnly Property RESVInacTimbUnpr_Acres() As Double Implements ICFAReportChartInfoItem.RESVInacTimbUnpr_Acres
        Get
            Return _ResvInacTimbUnpr_Acres
        End Get
    End Property

    Public ReadOnly Property RESVInacWood_Acres() As Double Implements ICFAReportChartInfoItem.RESVInacWood_Acres
        Get
            Return _ResvInacWood_Acres
        End Get
    End Property

    Public ReadOnly Property RESVInacWoodProd_Acres() As Double Implements ICFAReportChartInfoItem.RESVInacWoodProd_Acres
        Get
            Return _ResvInacWoodProd_Acres
        End Get
    End Property

    Public ReadOnly Property RESVInacCWoodUnpr_Acres() As Double Implements ICFAReportChartInfoItem.RESVInacCWoodUnpr_Acres
        Get
            Return _ResvInacCWoodUnpr_Acres
        End Get
    End Property

    Public ReadOnly Property RevisionYear() As Short Implements ICFAReportChartInfoItem.RevisionYear
        Get
            Return _RevisionYear
        End Get
    End Property
    Public ReadOnly Property States() As String Implements ICFAReportChartInfoItem.States
        Get
            Return _States
        End Get
    End Property
    ''' <summary>
    ''' Reads from the same column as ForestAcres, so the two properties always return equal values.
    ''' </summary>
    Public ReadOnly Property SumForestAcres() As Double Implements ICFAReportChartInfoItem.SumForestAcres
        Get
            Return _SumForestAcres
        End Get
    End Property
    Public ReadOnly Property SumNonForestAcres() As Double Implements ICFAReportChartInfoItem.SumNonForestAcres
        Get
            Return _SumNonForestAcres
        End Get
    End Property
    Public ReadOnly Property SumReservationAcres() As Double Implements ICFAReportChartInfoItem.SumReservationAcres
        Get
            Return _SumReservationAcres
        End Get
    End Property
    ''' <summary>
    ''' Holds the reservation count as text, so a count of 12 is returned as "12"; it is an empty
    ''' string when the count column is DBNull.
    ''' </summary>
    Public ReadOnly Property SumReservations() As String Implements ICFAReportChartInfoItem.SumReservations
        Get
            Return _SumReservations
        End Get
    End Property

    ''' <summary>
    ''' False both when the column is False and when it is DBNull, so callers cannot tell those two
    ''' cases apart.
    ''' </summary>
    Public ReadOnly Property TrustReservation() As Boolean Implements ICFAReportChartInfoItem.TrustReservation
        Get
            Return _TrustReservation
        End Get
    End Property

    ''' <summary>
    ''' Always the fixed title set in Fetch, whatever the row contains.
    ''' </summary>
    Public ReadOnly Property TypeTitle() As String Implements ICFAReportChartInfoItem.TypeTitle
        Get
            Return _TypeTitle
        End Get
    End Property
    Public ReadOnly Property UNRVAccs_Acres() As Double Implements ICFAReportChartInfoItem.UNRVAccs_Acres
        Get
            Return _UnrvAccs_Acres
        End Get
    End Property
    Public ReadOnly Property UNRVAccsTimb_Acres() As Double Implements ICFAReportChartInfoItem.UNRVAccsTimb_Acres
        Get
            Return _UnrvAccsTimb_Acres
        End Get
    End Property

    Public ReadOnly Property UNRVAccsTimbComm_Acres() As Double Implements ICFAReportChartInfoItem.UNRVAccsTimbComm_Acres
        Get
            Return _UnrvAccsTimbComm_Acres
        End Get
    End Property

    Public ReadOnly Property UNRVAccsTimbNcom_Acres() As Double Implements ICFAReportChartInfoItem.UNRVAccsTimbNcom_Acres
        Get
            Return _UnrvAccsTimbNcom_Acres
        End Get
    End Property

    Public ReadOnly Property UNRVAccsWood_Acres() As Double Implements ICFAReportChartInfoItem.UNRVAccsWood_Acres
        Get
            Return _UnrvAccsWood_Acres
        End Get
    End Property

    Public ReadOnly Property UNRVAccsWoodComm_Acres() As Double Implements ICFAReportChartInfoItem.UNRVAccsWoodComm_Acres
        Get
            Return _UnrvAccsWoodComm_Acres
        End Get
    End Property

    Public ReadOnly Property UNRVAccsWoodNcom_Acres() As Double Implements ICFAReportChartInfoItem.UNRVAccsWoodNcom_Acres
        Get
            Return _UnrvAccsWoodNcom_Acres
        End Get
    End Property

    Public ReadOnly Property UnrvAcres() As Double Implements ICFAReportChartInfoItem.UnrvAcres
        Get
            Return _UnrvAcres
        End Get
    End Property
    Public ReadOnly Property UNRVInac_Acres() As Double Implements ICFAReportChartInfoItem.UNRVInac_Acres
        Get
            Return _UnrvInac_Acres
        End Get
    End Property
    Public ReadOnly Property UNRVInacTimb_Acres() As Double Implements ICFAReportChartInfoItem.UNRVInacTimb_Acres
        Get
            Return _UnrvInacTimb_Acres
        End Get
    End Property
    Public ReadOnly Property UNRVInacTimbProd_Acres() As Double Implements ICFAReportChartInfoItem.UNRVInacTimbProd_Acres
        Get
            Return _UnrvInacTimbProd_Acres
        End Get
    End Property
    Public ReadOnly Property UNRVInacTimbUnpr_Acres() As Double Implements ICFAReportChartInfoItem.UNRVInacTimbUnpr_Acres
        Get
            Return _UnrvInacTimbUnpr_Acres
        End Get
    End Property
    Public ReadOnly Property UNRVInacWood_Acres() As Double Implements ICFAReportChartInfoItem.UNRVInacWood_Acres
        Get
            Return _UnrvInacWood_Acres
        End Get
    End Property
    Public ReadOnly Property UNRVInacWoodProd_Acres() As Double Implements ICFAReportChartInfoItem.UNRVInacWoodProd_Acres
        Get
            Return _UnrvInacWoodProd_Acres
        End Get
    End Property
    Public ReadOnly Property UNRVInacWoodUnpr_Acres() As Double Implements ICFAReportChartInfoItem.UNRVInacWoodUnpr_Acres
        Get
            Return _UnrvInacWoodUnpr_Acres
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Requires dr to be open and already moved to a row with Read. This is the only constructor,
    ''' so every instance is filled from a reader row.
    ''' </summary>
    Public Sub New(ByVal dr As OleDbDataReader)
        MyBase.New()
        Fetch(dr)
    End Sub
    ''' <summary>
    ''' Reads every column by name through GetOrdinal, which throws IndexOutOfRangeException when a
    ''' name is missing from the result set. The typed getters GetString, GetDouble, GetInt16 and
    ''' GetInt32 throw InvalidCastException when the column type differs, so the feeding query must
    ''' supply these names with matching types.
    ''' </summary>
    Private Sub Fetch(ByVal dr As OleDbDataReader)
        ' ID keeps the whole reservation code, unlike _Reservation below, which drops the code's
        ' first four characters.
        If Not dr.IsDBNull(dr.GetOrdinal("ReservationCode")) Then
            _ID = dr.GetString(dr.GetOrdinal("ReservationCode"))
        End If

        ' Period stays empty when CurrentFiscalYear is DBNull. With a quarter present, the text is
        ' "FY", the year, a space and the quarter. Without a quarter, it is "FY" followed by
        ' Curr_PlanningYear, so that column is read only in this branch.
        If Not dr.IsDBNull(dr.GetOrdinal("CurrentFiscalYear")) Then
            If Not dr.IsDBNull(dr.GetOrdinal("CurrentReportingQuarter")) Then
                _Period = "FY" + dr.GetInt16(dr.GetOrdinal("CurrentFiscalYear")).ToString + " " + dr.GetString(dr.GetOrdinal("CurrentReportingQuarter"))
            Else
                _Period = "FY" + dr.GetInt16(dr.GetOrdinal("Curr_PlanningYear")).ToString
            End If
        End If


        ' Set unconditionally, so every instance carries the same type title.
        _TypeTitle = "Summary of Forested Reservation"

        'Need to put forest level in title if report was run at region level
        If Not dr.IsDBNull(dr.GetOrdinal("ForestName")) Then
            ' AreaTitle stays empty when ForestName is DBNull.
            _AreaTitle = "Forest: " + dr.GetString(dr.GetOrdinal("ForestName"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("ReservationAcres")) Then
            _SumReservationAcres = dr.GetDouble(dr.GetOrdinal("ReservationAcres"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("NonforestAcres")) Then
            _SumNonForestAcres = dr.GetDouble(dr.GetOrdinal("NonforestAcres"))
        End If
        ' The same ForestAcres column is read again below into _ForestAcres.
        If Not dr.IsDBNull(dr.GetOrdinal("ForestAcres")) Then
            _SumForestAcres = dr.GetDouble(dr.GetOrdinal("ForestAcres"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("ReservationCount")) Then
            ' The count is read as Int32 and stored as text.
            _SumReservations = dr.GetInt32(dr.GetOrdinal("ReservationCount")).ToString
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("TrustReservation")) Then
            ' GetValue with CBool accepts any column type that converts to Boolean, such as a bit,
            ' a nonzero number or the text "True"; GetBoolean would require a Boolean column.
            _TrustReservation = CBool(dr.GetValue(dr.GetOrdinal("TrustReservation")))
        End If


        If Not dr.IsDBNull(dr.GetOrdinal("ProgramCategory")) Then
            _ProgramCategory = dr.GetString(dr.GetOrdinal("ProgramCategory"))
        End If

        ' Program_Desc is appended only when Program_Type is present. A type "T" with description
        ' "D" gives "T-D", and a DBNull type leaves ProgramType empty even when a description
        ' exists.
        If Not dr.IsDBNull(dr.GetOrdinal("Program_Type")) Then
            If Not dr.IsDBNull(dr.GetOrdinal("Program_Desc")) Then
                _ProgramType = dr.GetString(dr.GetOrdinal("Program_Type")) + "-" + dr.GetString(dr.GetOrdinal("Program_Desc"))
            Else
                _ProgramType = dr.GetString(dr.GetOrdinal("Program_Type"))
            End If
        End If


        ' States are joined with no separator, and each later column is read only when the one
        ' before it is present. State1 "AB" and State2 "CD" give "ABCD"; a DBNull State1 leaves
        ' States empty even if State2 or State3 hold values.
        If Not dr.IsDBNull(dr.GetOrdinal("State1")) Then
            If Not dr.IsDBNull(dr.GetOrdinal("State2")) Then
                If Not dr.IsDBNull(dr.GetOrdinal("State3")) Then

                    _States = dr.GetString(dr.GetOrdinal("State1")) + dr.GetString(dr.GetOrdinal("State2")) + dr.GetString(dr.GetOrdinal("State3"))
                Else
                    _States = dr.GetString(dr.GetOrdinal("State1")) + dr.GetString(dr.GetOrdinal("State2"))
                End If
            Else
                _States = dr.GetString(dr.GetOrdinal("State1"))
            End If
        End If

        ' Same code-name pattern as ProgramType: a DBNull RegionCode leaves Region empty, and
        ' RegionName is never used on its own.
        If Not dr.IsDBNull(dr.GetOrdinal("RegionCode")) Then
            If Not dr.IsDBNull(dr.GetOrdinal("RegionName")) Then
                _Region = dr.GetString(dr.GetOrdinal("RegionCode")) + "-" + dr.GetString(dr.GetOrdinal("RegionName"))
            Else
                _Region = dr.GetString(dr.GetOrdinal("RegionCode"))
            End If
        End If


        ' Both branches keep the full code. With a name, the result is "code-name". Without a
        ' name, only the code is kept.
        If Not dr.IsDBNull(dr.GetOrdinal("AgencyCode")) Then
            If Not dr.IsDBNull(dr.GetOrdinal("AgencyName")) Then
                _Agency = String.Format("{0}-{1}", dr.GetString(dr.GetOrdinal("AgencyCode")), dr.GetString(dr.GetOrdinal("AgencyName")))
            Else
                ' With no name, the full code is used on its own, matching the
                ' named branch.
                _Agency = dr.GetString(dr.GetOrdinal("AgencyCode"))
            End If
        End If


        If Not dr.IsDBNull(dr.GetOrdinal("ReservationCode")) Then
            If Not dr.IsDBNull(dr.GetOrdinal("ReservationName")) Then
                ' Substring(4) drops the first four characters of the code, so code "ABCD123" with
                ' name "N" becomes "123-N". A code shorter than four characters throws
                ' ArgumentOutOfRangeException, and a code of exactly four leaves only a dash and
                ' the name.
                _Reservation = String.Format("{0}-{1}", dr.GetString(dr.GetOrdinal("ReservationCode")).Substring(4), dr.GetString(dr.GetOrdinal("ReservationName")))
            Else
                _Reservation = dr.GetString(dr.GetOrdinal("ReservationCode")).Substring(4)
            End If
        End If


        ' Reads the same column as _SumForestAcres above, so the two fields hold the same number.
        If Not dr.IsDBNull(dr.GetOrdinal("ForestAcres")) Then
            _ForestAcres = dr.GetDouble(dr.GetOrdinal("ForestAcres"))
        End If

        ' Every acreage column below follows the same rule: DBNull leaves the field at 0, so a
        ' missing figure and a real zero look alike to callers.
        If Not dr.IsDBNull(dr.GetOrdinal("UnResvAcres")) Then
            _UnrvAcres = dr.GetDouble(dr.GetOrdinal("UnResvAcres"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("ResvAcres")) Then
            _ResvAcres = dr.GetDouble(dr.GetOrdinal("ResvAcres"))
        End If

        ' These column names drop the _Acres suffix used by the fields. Nothing here compares the
        ' parts with _UnrvAcres or _ResvAcres, so each figure is reported exactly as the query
        ' returns it.
        If Not dr.IsDBNull(dr.GetOrdinal("UnrvAccs")) Then
            _UnrvAccs_Acres = dr.GetDouble(dr.GetOrdinal("UnrvAccs"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("UnrvInac")) Then
            _UnrvInac_Acres = dr.GetDouble(dr.GetOrdinal("UnrvInac"))
        End If


        If Not dr.IsDBNull(dr.GetOrdinal("ResvAccs")) Then
            _ResvAccs_Acres = dr.GetDouble(dr.GetOrdinal("ResvAccs"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("ResvInac")) Then
            _ResvInac_Acres = dr.GetDouble(dr.GetOrdinal("ResvInac"))
        End If


        If Not dr.IsDBNull(dr.GetOrdinal("UnrvAccsTimb")) Then
            _UnrvAccsTimb_Acres = dr.GetDouble(dr.GetOrdinal("UnrvAccsTimb"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("UnrvAccsWood")) Then
            _UnrvAccsWood_Acres = dr.GetDouble(dr.GetOrdinal("UnrvAccsWood"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("UnrvInacTimb")) Then
            _UnrvInacTimb_Acres = dr.GetDouble(dr.GetOrdinal("UnrvInacTimb"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("UnrvInacWood")) Then
            _UnrvInacWood_Acres = dr.GetDouble(dr.GetOrdinal("UnrvInacWood"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("ResvAccsTimb")) Then
            _ResvAccsTimb_Acres = dr.GetDouble(dr.GetOrdinal("ResvAccsTimb"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("ResvAccsWood")) Then
            _ResvAccsWood_Acres = dr.GetDouble(dr.GetOrdinal("ResvAccsWood"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("ResvInacTimb")) Then
            _ResvInacTimb_Acres = dr.GetDouble(dr.GetOrdinal("ResvInacTimb"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("ResvInacWood")) Then
            _ResvInacWood_Acres = dr.GetDouble(dr.GetOrdinal("ResvInacWood"))
        End If

        'community-non-community
        If Not dr.IsDBNull(dr.GetOrdinal("UnrvAccsTimbComm")) Then
            ' These split the accessible timber and woodland figures, while the inaccessible ones
            ' below use Prod and Unpr columns instead of Comm and Ncom.
            _UnrvAccsTimbComm_Acres = dr.GetDouble(dr.GetOrdinal("UnrvAccsTimbComm"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("UnrvAccsTimbNcom")) Then
            _UnrvAccsTimbNcom_Acres = dr.GetDouble(dr.GetOrdinal("UnrvAccsTimbNcom"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("UnrvAccsWoodComm")) Then
            _UnrvAccsWoodComm_Acres = dr.GetDouble(dr.GetOrdinal("UnrvAccsWoodComm"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("UnrvAccsWoodNcom")) Then
            _UnrvAccsWoodNcom_Acres = dr.GetDouble(dr.GetOrdinal("UnrvAccsWoodNcom"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("UnrvInacTimbProd")) Then
            _UnrvInacTimbProd_Acres = dr.GetDouble(dr.GetOrdinal("UnrvInacTimbProd"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("UnrvInacTimbUnpr")) Then
            _UnrvInacTimbUnpr_Acres = dr.GetDouble(dr.GetOrdinal("UnrvInacTimbUnpr"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("UnrvInacWoodProd")) Then
            _UnrvInacWoodProd_Acres = dr.GetDouble(dr.GetOrdinal("UnrvInacWoodProd"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("UnrvInacWoodUnpr")) Then
            _UnrvInacWoodUnpr_Acres = dr.GetDouble(dr.GetOrdinal("UnrvInacWoodUnpr"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("ResvAccsTimbProd")) Then
            _ResvAccsTimbProd_Acres = dr.GetDouble(dr.GetOrdinal("ResvAccsTimbProd"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("ResvAccsTimbUnpr")) Then
            _ResvAccsTimbUnpr_Acres = dr.GetDouble(dr.GetOrdinal("ResvAccsTimbUnpr"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("ResvAccsWoodProd")) Then
            _ResvAccsWoodProd_Acres = dr.GetDouble(dr.GetOrdinal("ResvAccsWoodProd"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("ResvAccsWoodUnpr")) Then
            _ResvAccsWoodUnpr_Acres = dr.GetDouble(dr.GetOrdinal("ResvAccsWoodUnpr"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("ResvInacTimbProd")) Then
            _ResvInacTimbProd_Acres = dr.GetDouble(dr.GetOrdinal("ResvInacTimbProd"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("ResvInacTimbUnpr")) Then
            _ResvInacTimbUnpr_Acres = dr.GetDouble(dr.GetOrdinal("ResvInacTimbUnpr"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("ResvInacWoodProd")) Then
            _ResvInacWoodProd_Acres = dr.GetDouble(dr.GetOrdinal("ResvInacWoodProd"))
        End If
        If Not dr.IsDBNull(dr.GetOrdinal("ResvInacWoodUnpr")) Then
            ' The ResvInacWoodUnpr column fills _ResvInacCWoodUnpr_Acres, which backs
            ' RESVInacCWoodUnpr_Acres, so renaming either the column or the field means changing
            ' this line too.
            _ResvInacCWoodUnpr_Acres = dr.GetDouble(dr.GetOrdinal("ResvInacWoodUnpr"))
        End If

        If Not dr.IsDBNull(dr.GetOrdinal("FiscalYear")) Then
            ' CShort on GetValue converts whatever numeric or numeric-text type FiscalYear has. It
            ' throws OverflowException for values outside -32768 to 32767, and
            ' InvalidCastException for text that is not a number.
            _RevisionYear = CShort(dr.GetValue(dr.GetOrdinal("FiscalYear")))
        End If


    End Sub
End Class
