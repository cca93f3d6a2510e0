' Loads one reservation's header data and its forest-acre catalog row for the current plan year,
' lets the user edit the acreage boxes, and writes them back to the Access/Jet database through
' OleDb. LoadReservationData fills the reservation labels and sets ReservationCode and
' CFAAgencyCode. LoadCFAData uses that code and CurrentPlanYear to find the catalog row: it either
' fills the boxes through LoadCFAGrid or, if the user agrees, starts a new record. The TextChanged
' and Leave handlers keep CFADataChanged and the OK button in step and make sure each box holds
' numeric text. UpdateCFAData then inserts a new row if needed and updates it through
' DoInsertUpdate, whose parameter order must match the PARAMETERS list.
Imports System.Data.OleDb
Imports System.Text
Imports Csla.Data
Imports log4net

Partial Public Class CatalogOfForestAcresEdit
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Looks up the reservation by ReservationCode and shows its agency and reservation codes and
    ''' names. It also sets CFAAgencyCode, or clears both codes when no reservation matches.
    ''' </summary>
    Public Sub LoadReservationData()
        Logger.Debug("X---X LoadReservationData - Start")

        ' Jet requires the first join to be wrapped in parentheses when a query has more than one
        ' JOIN, which is why the FROM clause is nested this way.
        Dim sb As New StringBuilder()
        With sb
            .AppendLine("SELECT ")
            .AppendLine("Regions.RegionCode, ")
            .AppendLine("Regions.RegionName, ")
            .AppendLine("Agencies.AgencyCode, ")
            .AppendLine("Agencies.AgencyName, ")
            .AppendLine("Reservations.ReservationCode, ")
            .AppendLine("Reservations.ReservationID, ")
            .AppendLine("Reservations.ReservationName, ")
            .AppendLine("Reservations.ForestName ")
            .AppendLine("FROM (Regions ")
            .AppendLine("INNER JOIN Agencies ")
            .AppendLine("ON Regions.RegionID = Agencies.RegionID) ")
            .AppendLine("INNER JOIN Reservations ")
            .AppendLine("ON Agencies.AgencyID = Reservations.AgencyID ")
            ' The single ? placeholder is filled by the one parameter added below; OleDb binds
            ' placeholders by position, not by name.
            .Append("WHERE Reservations.ReservationCode=?;")
        End With
        ' False makes Csla treat CurrentDBConnection as a connection string rather than a
        ' configured database name. Each load method fetches the manager again because disposing
        ' it at End Using releases it.
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            cm.CommandType = CommandType.Text
            cm.CommandText = sb.ToString
            ' ReservationCode must already be set by the caller; an empty code simply matches no
            ' reservation and takes the error branch.
            cm.Parameters.AddWithValue("ReservationCode", ReservationCode)
            Using dr As OleDbDataReader = cm.ExecuteReader
                ' A record should be returned
                If dr.HasRows Then
                    ' Only the first matching row is read; any further rows for the same code are
                    ' ignored.
                    dr.Read()
                    ' Only the two name columns are checked for DBNull, so a null name shows as a
                    ' blank label while the code columns are read directly.
                    LabelAgencyCodeText.Text = dr.GetString(dr.GetOrdinal("AgencyCode"))
                    LabelReservationCodeText.Text = dr.GetString(dr.GetOrdinal("ReservationCode"))
                    If Not dr.IsDBNull(dr.GetOrdinal("AgencyName")) Then
                        LabelAgencyName.Text = dr.GetString(dr.GetOrdinal("AgencyName"))
                    Else
                        LabelAgencyName.Text = String.Empty
                    End If
                    If Not dr.IsDBNull(dr.GetOrdinal("ReservationName")) Then
                        LabelReservationName.Text = dr.GetString(dr.GetOrdinal("ReservationName"))
                    Else
                        LabelReservationName.Text = String.Empty
                    End If

                    ' CFAAgencyCode is taken from the same row, so it always matches the agency
                    ' code shown in the label.
                    CFAAgencyCode = dr.GetString(dr.GetOrdinal("AgencyCode"))
                Else
                    ' When no row is found, ReservationCode and CFAAgencyCode are cleared, so a
                    ' following LoadCFAData queries with an empty code and finds no catalog row.
                    MessageBox.Show("Reservation does not exist. Something is up", "Reservation Load Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    LabelAgencyName.Text = String.Empty
                    LabelReservationName.Text = String.Empty
                    ReservationCode = String.Empty
                    CFAAgencyCode = String.Empty
                End If
            End Using
        End Using
        End Using

        Logger.Debug("X---X LoadReservationData - End")
    End Sub

    ''' <summary>
    ''' Reads the catalog row for ReservationCode and CurrentPlanYear. If there is none, it asks
    ''' whether to start a new one, which sets up UpdateCFAData to insert before updating.
    ''' </summary>
    Private Sub LoadCFAData()
        Logger.Debug("X---X LoadCFAData - Start")

        ' CatalogID, ReservationID, TimberedAcres, WoodlandAcres and DataLocked are selected but
        ' not read by LoadCFAGrid. The timbered and woodland totals are recomputed from the boxes
        ' when saving.
        Dim sb As New StringBuilder()
        With sb
            .AppendLine("SELECT ")
            .AppendLine("FMIP_CatalogForestAcres.CatalogID, ")
            .AppendLine("FMIP_CatalogForestAcres.ReservationID, ")
            .AppendLine("FMIP_CatalogForestAcres.ReservationCode, ")
            .AppendLine("FMIP_CatalogForestAcres.FiscalYear, ")
            .AppendLine("FMIP_CatalogForestAcres.ReservationAcres, ")
            .AppendLine("FMIP_CatalogForestAcres.ForestAcres, ")
            .AppendLine("FMIP_CatalogForestAcres.TimberedAcres, ")
            .AppendLine("FMIP_CatalogForestAcres.WoodlandAcres, ")
            .AppendLine("FMIP_CatalogForestAcres.NonforestAcres, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvAcres, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvAcres, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvAccs, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvInac, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvAccs, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvInac, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvAccsTimb, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvAccsWood, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvInacTimb, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvInacWood, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvAccsTimb, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvAccsWood, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvInacTimb, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvInacWood, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvAccsTimbComm, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvAccsTimbNcom, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvAccsWoodComm, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvAccsWoodNcom, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvInacTimbProd, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvInacTimbUnpr, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvInacWoodProd, ")
            .AppendLine("FMIP_CatalogForestAcres.UnrvInacWoodUnpr, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvAccsTimbProd, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvAccsTimbUnpr, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvAccsWoodProd, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvAccsWoodUnpr, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvInacTimbProd, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvInacTimbUnpr, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvInacWoodProd, ")
            .AppendLine("FMIP_CatalogForestAcres.ResvInacWoodUnpr, ")
            .AppendLine("FMIP_CatalogForestAcres.DataLocked ")
            .AppendLine("FROM FMIP_CatalogForestAcres ")
            .Append("WHERE FMIP_CatalogForestAcres.ReservationCode=?")
            ' The line break after the ? keeps the AND condition separated from the placeholder in
            ' the command text.
            .AppendLine("")
            ' The fiscal year goes into the text as a literal, so ReservationCode is the only
            ' parameter. For a plan year of 2015 the clause reads FiscalYear=2015.
            .AppendFormat("AND FMIP_CatalogForestAcres.FiscalYear={0};", CurrentPlanYear)
            .AppendLine("")
        End With

        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            cm.CommandType = CommandType.Text
            ' Set the query string
            cm.CommandText = sb.ToString()
            ' This one parameter fills the ReservationCode placeholder.
            cm.Parameters.AddWithValue("ReservationCode", ReservationCode)
            ' execute the read, pass OleDbData
            Using dr As OleDbDataReader = cm.ExecuteReader()
                ' If records are returned then fill the structure with the current records
                ' otherwise add records to the table
                If dr.HasRows() Then
                    ' Filling the boxes raises TextChanged on each of them, so the change flag is
                    ' reset right afterwards. A freshly loaded record then does not count as
                    ' edited.
                    LoadCFAGrid(dr)
                    CFADataChanged = False
                Else
                    ' If the user answers No, the boxes keep their previous contents and neither
                    ' flag changes.
                    Dim msg As String = String.Format("No data available for this reservation.{0} Do you want to add a new record?", Environment.NewLine)
                    Dim response As DialogResult = MessageBox.Show(msg, "Add CFA Information", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If response = Windows.Forms.DialogResult.Yes Then
                        ' Setting both flags makes the next UpdateCFAData insert a row for this
                        ' reservation and year, then run the UPDATE on it.
                        CFADataChanged = True
                        CFARecordIsNew = True
                        LabelPlanningYearText.Text = CurrentPlanYear.ToString
                        ClearCFAChart()
                        ' ClearCFAChart runs before focus moves to the first acreage box, so data
                        ' entry starts from a cleared display.
                        MaskedTextBoxReservationAcres.Focus()
                    End If
                End If
            End Using
        End Using
        End Using
        Logger.Debug("X---X LoadCFAData - End")
    End Sub

    ''' <summary>
    ''' Reads the first row from the open reader and copies each acreage column into its box through
    ''' GetAcreString. A null column shows as a formatted zero.
    ''' </summary>
    Private Sub LoadCFAGrid(ByVal dr As OleDbDataReader)
        Logger.Debug("X---X LoadCFAGrid - Start")

        dr.Read()
        With dr
            ' FiscalYear is read as a 16-bit integer, which matches the Short type the UPDATE
            ' declares for it.
            If Not .IsDBNull(.GetOrdinal("FiscalYear")) Then
                LabelPlanningYearText.Text = .GetInt16(.GetOrdinal("FiscalYear")).ToString
            Else
                LabelPlanningYearText.Text = String.Empty
            End If

            MaskedTextBoxReservationAcres.Text = GetAcreString(dr, .GetOrdinal("ReservationAcres"))
            MaskedTextBoxForestAcres.Text = GetAcreString(dr, .GetOrdinal("ForestAcres"))
            MaskedTextBoxNonForestAcres.Text = GetAcreString(dr, .GetOrdinal("NonforestAcres"))

            MaskedTextBoxUnrvAcres.Text = GetAcreString(dr, .GetOrdinal("UnrvAcres"))
            MaskedTextBoxResvAcres.Text = GetAcreString(dr, .GetOrdinal("ResvAcres"))
            MaskedTextBoxUNRVAccs.Text = GetAcreString(dr, .GetOrdinal("UnrvAccs"))
            MaskedTextBoxUNRVInac.Text = GetAcreString(dr, .GetOrdinal("UnrvInac"))
            MaskedTextBoxRESVAccs.Text = GetAcreString(dr, .GetOrdinal("ResvAccs"))
            MaskedTextBoxRESVInac.Text = GetAcreString(dr, .GetOrdinal("ResvInac"))

            MaskedTextBoxUNRVAccsTimb.Text = GetAcreString(dr, .GetOrdinal("UnrvAccsTimb"))
            MaskedTextBoxUNRVAccsWood.Text = GetAcreString(dr, .GetOrdinal("UnrvAccsWood"))
            MaskedTextBoxUNRVInacTimb.Text = GetAcreString(dr, .GetOrdinal("UnrvInacTimb"))
            MaskedTextBoxUNRVInacWood.Text = GetAcreString(dr, .GetOrdinal("UnrvInacWood"))
            MaskedTextBoxRESVAccsTimb.Text = GetAcreString(dr, .GetOrdinal("ResvAccsTimb"))
            MaskedTextBoxRESVAccsWood.Text = GetAcreString(dr, .GetOrdinal("ResvAccsWood"))
            MaskedTextBoxRESVInacTimb.Text = GetAcreString(dr, .GetOrdinal("ResvInacTimb"))
            MaskedTextBoxRESVInacWood.Text = GetAcreString(dr, .GetOrdinal("ResvInacWood"))

            ' GetOrdinal falls back to a case-insensitive match, so "UnrvAccsTimbCOMM" finds the
            ' column selected as UnrvAccsTimbComm.
            MaskedTextBoxUNRVAccsTimbComm.Text = GetAcreString(dr, .GetOrdinal("UnrvAccsTimbCOMM"))
            MaskedTextBoxUNRVAccsTimbNcom.Text = GetAcreString(dr, .GetOrdinal("UnrvAccsTimbNCOM"))
            MaskedTextBoxUNRVAccsWoodComm.Text = GetAcreString(dr, .GetOrdinal("UnrvAccsWoodCOMM"))
            MaskedTextBoxUNRVAccsWoodNcom.Text = GetAcreString(dr, .GetOrdinal("UnrvAccsWoodNCOM"))

            MaskedTextBoxUNRVInacTimbProd.Text = GetAcreString(dr, .GetOrdinal("UnrvInacTimbProd"))
            MaskedTextBoxUNRVInacTimbUnpr.Text = GetAcreString(dr, .GetOrdinal("UnrvInacTimbUnpr"))
            MaskedTextBoxUNRVInacWoodProd.Text = GetAcreString(dr, .GetOrdinal("UnrvInacWoodProd"))
            MaskedTextBoxUNRVInacWoodUnpr.Text = GetAcreString(dr, .GetOrdinal("UnrvInacWoodUnpr"))

            MaskedTextBoxRESVAccsTimbProd.Text = GetAcreString(dr, .GetOrdinal("ResvAccsTimbProd"))
            MaskedTextBoxRESVAccsTimbUnpr.Text = GetAcreString(dr, .GetOrdinal("ResvAccsTimbUnpr"))
            MaskedTextBoxRESVAccsWoodProd.Text = GetAcreString(dr, .GetOrdinal("ResvAccsWoodProd"))
            MaskedTextBoxRESVAccsWoodUnpr.Text = GetAcreString(dr, .GetOrdinal("ResvAccsWoodUnpr"))

            MaskedTextBoxRESVInacTimbProd.Text = GetAcreString(dr, .GetOrdinal("ResvInacTimbProd"))
            MaskedTextBoxRESVInacTimbUnpr.Text = GetAcreString(dr, .GetOrdinal("ResvInacTimbUnpr"))
            MaskedTextBoxRESVInacWoodProd.Text = GetAcreString(dr, .GetOrdinal("ResvInacWoodProd"))
            MaskedTextBoxRESVInacWoodUnpr.Text = GetAcreString(dr, .GetOrdinal("ResvInacWoodUnpr"))
        End With
        Logger.Debug("X---X LoadCFAGrid - End")
    End Sub

    ''' <summary>
    ''' Turns one nullable Double column into display text through FormatAcreNumber. A DBNull
    ''' becomes the formatted text of 0.0, so every box gets a numeric string.
    ''' </summary>
    Private Shared Function GetAcreString(ByVal dr As OleDbDataReader, ByVal fieldOrdinal As Integer) As String
        ' Being Shared, the function gets its own logger for the declaring type instead of using
        ' the Logger the instance methods write to.
        Dim Logger As ILog = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)
        Logger.Debug("X---X GetAcreString - Start")

        Dim tmp As String
        ' GetDouble expects the column to be stored as a Double. For 1250.5 the text "1250.5" is
        ' passed to FormatAcreNumber.
        If Not dr.IsDBNull(fieldOrdinal) Then
            tmp = FormatAcreNumber(dr.GetDouble(fieldOrdinal).ToString)
        Else
            ' 0.0.ToString gives "0", so a null column is formatted exactly like a stored zero.
            tmp = FormatAcreNumber(0.0.ToString)
        End If
        Return tmp
    End Function
    ''' <summary>
    ''' Shared TextChanged handler for every acreage box. It records that the user edited data and
    ''' warns at once when the text stops being numeric.
    ''' </summary>
    Private Sub OnTextChangedCFAMaskedTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBoxReservationAcres.TextChanged, MaskedTextBoxForestAcres.TextChanged, MaskedTextBoxNonForestAcres.TextChanged, MaskedTextBoxUnrvAcres.TextChanged, MaskedTextBoxUNRVAccs.TextChanged, MaskedTextBoxUNRVAccsTimb.TextChanged, MaskedTextBoxUNRVAccsWood.TextChanged, MaskedTextBoxUNRVAccsTimbComm.TextChanged, MaskedTextBoxUNRVAccsTimbNcom.TextChanged, MaskedTextBoxUNRVAccsWoodComm.TextChanged, MaskedTextBoxUNRVAccsWoodNcom.TextChanged, MaskedTextBoxUNRVInac.TextChanged, MaskedTextBoxUNRVInacTimb.TextChanged, MaskedTextBoxUNRVInacWood.TextChanged, MaskedTextBoxUNRVInacTimbProd.TextChanged, MaskedTextBoxUNRVInacTimbUnpr.TextChanged, MaskedTextBoxUNRVInacWoodProd.TextChanged, MaskedTextBoxUNRVInacWoodUnpr.TextChanged, MaskedTextBoxResvAcres.TextChanged, MaskedTextBoxRESVAccs.TextChanged, MaskedTextBoxRESVInac.TextChanged, MaskedTextBoxRESVAccsTimb.TextChanged, MaskedTextBoxRESVAccsWood.TextChanged, MaskedTextBoxRESVAccsTimbProd.TextChanged, MaskedTextBoxRESVAccsTimbUnpr.TextChanged, MaskedTextBoxRESVAccsWoodProd.TextChanged, MaskedTextBoxRESVAccsWoodUnpr.TextChanged, MaskedTextBoxRESVInacWood.TextChanged, MaskedTextBoxRESVInacTimbProd.TextChanged, MaskedTextBoxRESVInacTimbUnpr.TextChanged, MaskedTextBoxRESVInacWoodProd.TextChanged, MaskedTextBoxRESVInacTimb.TextChanged, MaskedTextBoxRESVInacWoodUnpr.TextChanged
        Logger.Debug("X---X OnTextChangedCFAMaskedTextBox - Start")

        ' While CFADataIsLoading is set, text changes are not counted as edits and no numeric
        ' check is made.
        If Not CFADataIsLoading Then
            CFADataChanged = True

            ' Verify if the input is in the correct format
            If Not IsNumeric(CType(sender, MaskedTextBox).Text) Then
                ' An emptied box is not numeric either, so clearing a box to retype it also brings
                ' up this message.
                MsgBox("Entry must be numeric.", MsgBoxStyle.Exclamation, "Input Error")
                CType(sender, MaskedTextBox).SelectAll()
            End If
        End If

        ' The OK button always mirrors CFADataChanged, even while loading, so a true flag left
        ' from an earlier edit keeps it enabled.
        OKButton.Enabled = CFADataChanged
        Logger.Debug("X---X OnTextChangedCFAMaskedTextBox - End")

    End Sub
    ''' <summary>
    ''' Shared Leave handler that rewrites each box as a formatted number when focus leaves it.
    ''' </summary>
    Private Sub OnLeaveCFAMaskedTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBoxReservationAcres.Leave, MaskedTextBoxForestAcres.Leave, MaskedTextBoxNonForestAcres.Leave, MaskedTextBoxUnrvAcres.Leave, MaskedTextBoxUNRVAccs.Leave, MaskedTextBoxUNRVAccsTimb.Leave, MaskedTextBoxUNRVAccsWood.Leave, MaskedTextBoxUNRVAccsTimbComm.Leave, MaskedTextBoxUNRVAccsTimbNcom.Leave, MaskedTextBoxUNRVAccsWoodComm.Leave, MaskedTextBoxUNRVAccsWoodNcom.Leave, MaskedTextBoxUNRVInac.Leave, MaskedTextBoxUNRVInacTimb.Leave, MaskedTextBoxUNRVInacWood.Leave, MaskedTextBoxUNRVInacTimbProd.Leave, MaskedTextBoxUNRVInacTimbUnpr.Leave, MaskedTextBoxUNRVInacWoodProd.Leave, MaskedTextBoxUNRVInacWoodUnpr.Leave, MaskedTextBoxResvAcres.Leave, MaskedTextBoxRESVAccs.Leave, MaskedTextBoxRESVInac.Leave, MaskedTextBoxRESVAccsTimb.Leave, MaskedTextBoxRESVAccsWood.Leave, MaskedTextBoxRESVAccsTimbProd.Leave, MaskedTextBoxRESVAccsTimbUnpr.Leave, MaskedTextBoxRESVAccsWoodProd.Leave, MaskedTextBoxRESVAccsWoodUnpr.Leave, MaskedTextBoxRESVInacWood.Leave, MaskedTextBoxRESVInacTimbProd.Leave, MaskedTextBoxRESVInacTimbUnpr.Leave, MaskedTextBoxRESVInacWoodProd.Leave, MaskedTextBoxRESVInacTimb.Leave, MaskedTextBoxRESVInacWoodUnpr.Leave
        Logger.Debug("X---X OnLeaveCFAMaskedTextBox - Start")

        ' An empty or not-numeric box becomes a formatted zero, so no such text reaches the CType
        ' conversions in DoInsertUpdate. If the rewrite changes the text, TextChanged fires and
        ' marks the panel as changed.
        If IsNumeric(CType(sender, MaskedTextBox).Text) Then
            CType(sender, MaskedTextBox).Text = FormatAcreNumber(CType(sender, MaskedTextBox).Text)
        Else
            CType(sender, MaskedTextBox).Text = FormatAcreNumber(0.0.ToString)
        End If
        ' CheckCFA runs only after the box has been rewritten, so it always sees numeric text in
        ' the box just left.
        CheckCFA()

        Logger.Debug("X---X OnLeaveCFAMaskedTextBox - End")
    End Sub

    ''' <summary>
    ''' Set only when the user agrees to add a missing record in LoadCFAData. It is cleared once
    ''' UpdateCFAData has inserted the row.
    ''' </summary>
    Private CFARecordIsNew As Boolean

    ''' <summary>
    ''' Saves the edited acreage for ReservationCode and CurrentPlanYear when CFADataChanged is set.
    ''' A new record is inserted first and then filled by the UPDATE; either way the change flag is
    ''' cleared and the OK button disabled.
    ''' </summary>
    Public Sub UpdateCFAData()
        Logger.Debug("X---X UpdateCFAData - Start")

        ' The Jet PARAMETERS clause declares each value once, so the WHERE clause reuses
        ' [ReservationCode] and [FiscalYear] from the SET list. That adds up to 37 values, which
        ' DoInsertUpdate must supply in exactly this order.
        Dim StrSQL As String = "PARAMETERS " & _
                               "[ReservationCode] Text ( 255 ), " & _
                               "[FiscalYear] Short, " & _
                               "[ReservationAcres] IEEEDouble, " & _
                               "[ForestAcres] IEEEDouble, " & _
                               "[TimberedAcres] IEEEDouble, " & _
                               "[WoodlandAcres] IEEEDouble, " & _
                               "[NonForestAcres] IEEEDouble, " & _
                               "[UnrvAcres] IEEEDouble, " & _
                               "[ResvAcres] IEEEDouble, " & _
                               "[UnrvAccs] IEEEDouble, " & _
                               "[UnrvInac] IEEEDouble, " & _
                               "[ResvAccs] IEEEDouble, " & _
                               "[ResvInac] IEEEDouble, " & _
                               "[UnrvAccsTimb] IEEEDouble, " & _
                               "[UnrvAccsWood] IEEEDouble, " & _
                               "[UnrvInacTimb] IEEEDouble, " & _
                               "[UnrvInacWood] IEEEDouble, " & _
                               "[ResvAccsTimb] IEEEDouble, " & _
                               "[ResvAccsWood] IEEEDouble, " & _
                               "[ResvInacTimb] IEEEDouble, " & _
                               "[ResvInacWood] IEEEDouble, " & _
                               "[UnrvAccsTimbComm] IEEEDouble, " & _
                               "[UnrvAccsTimbNcom] IEEEDouble, " & _
                               "[UnrvAccsWoodComm] IEEEDouble, " & _
                               "[UnrvAccsWoodNcom] IEEEDouble, " & _
                               "[UnrvInacTimbProd] IEEEDouble, " & _
                               "[UnrvInacTimbUnpr] IEEEDouble, " & _
                               "[UnrvInacWoodProd] IEEEDouble, " & _
                               "[UnrvInacWoodUnpr] IEEEDouble, " & _
                               "[ResvAccsTimbProd] IEEEDouble, " & _
                               "[ResvAccsTimbUnpr] IEEEDouble, " & _
                               "[ResvAccsWoodProd] IEEEDouble, " & _
                               "[ResvAccsWoodUnpr] IEEEDouble, " & _
                               "[ResvInacTimbProd] IEEEDouble, " & _
                               "[ResvInacTimbUnpr] IEEEDouble, " & _
                               "[ResvInacWoodProd] IEEEDouble, " & _
                               "[ResvInacWoodUnpr] IEEEDouble;"
        ' The row to update is found by reservation code plus fiscal year, the same pair
        ' LoadCFAData uses to read it.
        StrSQL &= "UPDATE FMIP_CatalogForestAcres SET " & _
                               "FMIP_CatalogForestAcres.ReservationCode = [ReservationCode],  " & _
                               "FMIP_CatalogForestAcres.FiscalYear = [FiscalYear], " & _
                               "FMIP_CatalogForestAcres.ReservationAcres = [ReservationAcres], " & _
                               "FMIP_CatalogForestAcres.ForestAcres = [ForestAcres],  " & _
                               "FMIP_CatalogForestAcres.TimberedAcres = [TimberedAcres], " & _
                               "FMIP_CatalogForestAcres.WoodlandAcres = [WoodlandAcres],  " & _
                               "FMIP_CatalogForestAcres.NonforestAcres = [NonForestAcres], " & _
                               "FMIP_CatalogForestAcres.UnrvAcres = [UnrvAcres],  " & _
                               "FMIP_CatalogForestAcres.ResvAcres = [ResvAcres], " & _
                               "FMIP_CatalogForestAcres.UnrvAccs = [UnrvAccs],  " & _
                               "FMIP_CatalogForestAcres.UnrvInac = [UnrvInac], " & _
                               "FMIP_CatalogForestAcres.ResvAccs = [ResvAccs],  " & _
                               "FMIP_CatalogForestAcres.ResvInac = [ResvInac], " & _
                               "FMIP_CatalogForestAcres.UnrvAccsTimb = [UnrvAccsTimb],  " & _
                               "FMIP_CatalogForestAcres.UnrvAccsWood = [UnrvAccsWood], " & _
                               "FMIP_CatalogForestAcres.UnrvInacTimb = [UnrvInacTimb],  " & _
                               "FMIP_CatalogForestAcres.UnrvInacWood = [UnrvInacWood], " & _
                               "FMIP_CatalogForestAcres.ResvAccsTimb = [ResvAccsTimb],  " & _
                               "FMIP_CatalogForestAcres.ResvAccsWood = [ResvAccsWood], " & _
                               "FMIP_CatalogForestAcres.ResvInacTimb = [ResvInacTimb],  " & _
                               "FMIP_CatalogForestAcres.ResvInacWood = [ResvInacWood], " & _
                               "FMIP_CatalogForestAcres.UnrvAccsTimbCOMM = [UnrvAccsTimbComm],  " & _
                               "FMIP_CatalogForestAcres.UnrvAccsTimbNCOM = [UnrvAccsTimbNcom], " & _
                               "FMIP_CatalogForestAcres.UnrvAccsWoodCOMM = [UnrvAccsWoodComm],  " & _
                               "FMIP_CatalogForestAcres.UnrvAccsWoodNCOM = [UnrvAccsWoodNcom], " & _
                               "FMIP_CatalogForestAcres.UnrvInacTimbProd = [UnrvInacTimbProd],  " & _
                               "FMIP_CatalogForestAcres.UnrvInacTimbUnpr = [UnrvInacTimbUnpr], " & _
                               "FMIP_CatalogForestAcres.UnrvInacWoodProd = [UnrvInacWoodProd],  " & _
                               "FMIP_CatalogForestAcres.UnrvInacWoodUnpr = [UnrvInacWoodUnpr], " & _
                               "FMIP_CatalogForestAcres.ResvAccsTimbProd = [ResvAccsTimbProd],  " & _
                               "FMIP_CatalogForestAcres.ResvAccsTimbUnpr = [ResvAccsTimbUnpr], " & _
                               "FMIP_CatalogForestAcres.ResvAccsWoodProd = [ResvAccsWoodProd],  " & _
                               "FMIP_CatalogForestAcres.ResvAccsWoodUnpr = [ResvAccsWoodUnpr], " & _
                               "FMIP_CatalogForestAcres.ResvInacTimbProd = [ResvInacTimbProd],  " & _
                               "FMIP_CatalogForestAcres.ResvInacTimbUnpr = [ResvInacTimbUnpr], " & _
                               "FMIP_CatalogForestAcres.ResvInacWoodProd = [ResvInacWoodProd],  " & _
                               "FMIP_CatalogForestAcres.ResvInacWoodUnpr = [ResvInacWoodUnpr]" & _
                               "WHERE FMIP_CatalogForestAcres.ReservationCode = [ReservationCode] AND " & _
                               "      FMIP_CatalogForestAcres.FiscalYear = [FiscalYear]"

        ' DoInsertUpdate converts this label's text to the FiscalYear parameter, so it must hold
        ' the current plan year before the command runs.
        LabelPlanningYearText.Text = CurrentPlanYear.ToString

        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
        ' With no changes nothing is written, but the flag reset and OK button update below still
        ' run.
        If CFADataChanged Then
            ' A new record gets its row first; the UPDATE below then fills it.
            If CFARecordIsNew Then
                Using ins As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
                    ' The new row takes its ReservationID from Reservations. If no reservation has
                    ' this code, nothing is inserted and the UPDATE finds no row to change. The
                    ' first ? is the year and the second the code, in the order the parameters are
                    ' added.
                    ins.CommandText = "INSERT INTO FMIP_CatalogForestAcres (ReservationID, ReservationCode, FiscalYear) SELECT ReservationID, ReservationCode, ? FROM Reservations WHERE ReservationCode=?"
                    ins.Parameters.AddWithValue("FiscalYear", CurrentPlanYear)
                    ins.Parameters.AddWithValue("ReservationCode", ReservationCode)
                    ins.ExecuteNonQuery()
                End Using
                ' Clearing the flag right after the insert makes a later save update this row
                ' rather than insert a second one.
                CFARecordIsNew = False
            End If
            ' Only the command text is set here; DoInsertUpdate adds every parameter and executes
            ' the command.
            Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
                ' Set the query string
                cm.CommandText = StrSQL
                DoInsertUpdate(cm)
            End Using
        End If
        End Using

        ' Reached whether or not anything was written, so the panel reads as unchanged after every
        ' call.
        CFADataChanged = False
        OKButton.Enabled = CFADataChanged

        Logger.Debug("X---X UpdateCFAData - End")
    End Sub

    ''' <summary>
    ''' Fills the PARAMETERS-based UPDATE command from the label and boxes and runs it. Each box is
    ''' converted with CType, so non-numeric text throws here; the Leave handler guards against that
    ''' by rewriting such boxes to a formatted zero.
    ''' </summary>
    Private Sub DoInsertUpdate(ByVal cm As OleDbCommand)
        Logger.Debug("X---X DoInsertUpdate - Start")

        cm.CommandType = CommandType.Text
        With cm
            ' OleDb matches parameters by position, so the names given here do not have to match
            ' the declared ones; only their order does.
            .Parameters.AddWithValue("ReservationCode", ReservationCode)
            ' The label text must convert to a Short, which UpdateCFAData ensures by writing
            ' CurrentPlanYear into it just before.
            .Parameters.AddWithValue("FiscalYear", CType(LabelPlanningYearText.Text, Short))
            .Parameters.AddWithValue("ReservationAcres", CType(MaskedTextBoxReservationAcres.Text, Double))
            .Parameters.AddWithValue("ForestAcres", CType(MaskedTextBoxForestAcres.Text, Double))
            ' The timbered and woodland totals are derived from the boxes rather than typed in, so
            ' they stay consistent with the detailed figures saved with them.
            .Parameters.AddWithValue("TimberedAcres", TotalTimberedAcres())
            .Parameters.AddWithValue("WoodlandAcres", TotalWoodlandAcres())
            .Parameters.AddWithValue("NonForestAcres", CType(MaskedTextBoxNonForestAcres.Text, Double))
            .Parameters.AddWithValue("UnrvAcres", CType(MaskedTextBoxUnrvAcres.Text, Double))
            .Parameters.AddWithValue("ResvAcres", CType(MaskedTextBoxResvAcres.Text, Double))
            .Parameters.AddWithValue("UnrvAccs", CType(MaskedTextBoxUNRVAccs.Text, Double))
            .Parameters.AddWithValue("UnrvInac", CType(MaskedTextBoxUNRVInac.Text, Double))
            .Parameters.AddWithValue("ResvAccs", CType(MaskedTextBoxRESVAccs.Text, Double))
            .Parameters.AddWithValue("ResvInac", CType(MaskedTextBoxRESVInac.Text, Double))
            .Parameters.AddWithValue("UnrvAccsTimb", CType(MaskedTextBoxUNRVAccsTimb.Text, Double))
            .Parameters.AddWithValue("UnrvAccsWood", CType(MaskedTextBoxUNRVAccsWood.Text, Double))
            .Parameters.AddWithValue("UnrvInacTimb", CType(MaskedTextBoxUNRVInacTimb.Text, Double))
            .Parameters.AddWithValue("UnrvInacWood", CType(MaskedTextBoxUNRVInacWood.Text, Double))
            .Parameters.AddWithValue("ResvAccsTimb", CType(MaskedTextBoxRESVAccsTimb.Text, Double))

            .Parameters.AddWithValue("ResvAccsWood", CType(MaskedTextBoxRESVAccsWood.Text, Double))
            .Parameters.AddWithValue("ResvInacTimb", CType(MaskedTextBoxRESVInacTimb.Text, Double))
            .Parameters.AddWithValue("ResvInacWood", CType(MaskedTextBoxRESVInacWood.Text, Double))
            ' These names differ from the declared [UnrvAccsTimbComm] style, which has no effect
            ' because binding is by position.
            .Parameters.AddWithValue("UnrvAccsTimb_Comm", CType(MaskedTextBoxUNRVAccsTimbComm.Text, Double))
            .Parameters.AddWithValue("UnrvAccsTimb_Ncom", CType(MaskedTextBoxUNRVAccsTimbNcom.Text, Double))
            .Parameters.AddWithValue("UnrvAccsWood_Comm", CType(MaskedTextBoxUNRVAccsWoodComm.Text, Double))
            .Parameters.AddWithValue("UnrvAccsWood_Ncom", CType(MaskedTextBoxUNRVAccsWoodNcom.Text, Double))
            .Parameters.AddWithValue("UnrvInacTimbProd", CType(MaskedTextBoxUNRVInacTimbProd.Text, Double))
            .Parameters.AddWithValue("UnrvInacTimbUnpr", CType(MaskedTextBoxUNRVInacTimbUnpr.Text, Double))
            .Parameters.AddWithValue("UnrvInacWoodProd", CType(MaskedTextBoxUNRVInacWoodProd.Text, Double))
            .Parameters.AddWithValue("UnrvInacWoodUnpr", CType(MaskedTextBoxUNRVInacWoodUnpr.Text, Double))
            .Parameters.AddWithValue("ResvAccsTimbProd", CType(MaskedTextBoxRESVAccsTimbProd.Text, Double))
            .Parameters.AddWithValue("ResvAccsTimbUnpr", CType(MaskedTextBoxRESVAccsTimbUnpr.Text, Double))
            .Parameters.AddWithValue("ResvAccsWoodProd", CType(MaskedTextBoxRESVAccsWoodProd.Text, Double))
            .Parameters.AddWithValue("ResvAccsWoodUnpr", CType(MaskedTextBoxRESVAccsWoodUnpr.Text, Double))
            .Parameters.AddWithValue("ResvInacTimbProd", CType(MaskedTextBoxRESVInacTimbProd.Text, Double))
            .Parameters.AddWithValue("ResvInacTimbUnpr", CType(MaskedTextBoxRESVInacTimbUnpr.Text, Double))
            .Parameters.AddWithValue("ResvInacWoodProd", CType(MaskedTextBoxRESVInacWoodProd.Text, Double))
            .Parameters.AddWithValue("ResvInacWoodUnpr", CType(MaskedTextBoxRESVInacWoodUnpr.Text, Double))

            ' The return value is not checked, so an UPDATE that matches no row goes unnoticed.
            .ExecuteNonQuery()
        End With

        Logger.Debug("X---X DoInsertUpdate - End")
    End Sub

    ''' <summary>
    ''' Adds up the four timbered boxes across unreserved/reserved and accessible/inaccessible. For
    ''' example, 100 + 50 + 25 + 0 gives 175.
    ''' </summary>
    Private Function TotalTimberedAcres() As Double
        Logger.Debug("X---X TotalTimberedAcres - Start")

        ' Each box must hold numeric text, or CType throws before any sum is returned.
        Return CType(MaskedTextBoxUNRVAccsTimb.Text, Double) + _
               CType(MaskedTextBoxUNRVInacTimb.Text, Double) + _
               CType(MaskedTextBoxRESVAccsTimb.Text, Double) + _
               CType(MaskedTextBoxRESVInacTimb.Text, Double)
    End Function
    ''' <summary>
    ''' Adds up the four woodland boxes the same way as TotalTimberedAcres. For example, 40 + 0 + 10
    ''' + 5 gives 55, which is saved as WoodlandAcres.
    ''' </summary>
    Private Function TotalWoodlandAcres() As Double
        Logger.Debug("X---X TotalWoodlandAcres - Start")

        ' As with the timbered total, a non-numeric box makes the conversion throw, and the whole
        ' save stops before ExecuteNonQuery.
        Return CType(MaskedTextBoxUNRVAccsWood.Text, Double) + _
               CType(MaskedTextBoxUNRVInacWood.Text, Double) + _
               CType(MaskedTextBoxRESVAccsWood.Text, Double) + _
               CType(MaskedTextBoxRESVInacWood.Text, Double)
    End Function

End Class
