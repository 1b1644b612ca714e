' This partial form class checks whether billed codes were already paid on the chosen date,
' filters the fee list from three column-header search boxes, and adds stock back when a payment
' is reversed. Each search box shows a steel-blue placeholder word while empty. Its focus handlers
' swap that placeholder in and out with bColFocusTriggered raised, so the TextChanged handlers
' skip LoadFees during the swap. FilterColSearch turns each box that holds typed text into a LIKE
' condition appended to a caller's SQL. The duplicate check and the inventory reversal both build
' SQL around _PatientId and read the rows through dbHelper.ExecuteReader.
Imports melralin.solutions.swdbhelper
Imports melralin.solutions.globals
Imports C1.Win.C1FlexGrid
Imports melralin.solutions.swfrmStandardSave

Partial Public Class PatientPayment
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

#Region "Business"

    ''' <summary>
    ''' Returns True when a payment for this patient on the selected date, not reversed, already has
    ''' a detail line for any code listed in fgBilledCodes.
    ''' </summary>
    Private Function FindDuplicateTrans() As Boolean
        Dim i As Integer
        Dim oRow As Row
        Dim Override As swglobals.InsuranceCopayOverride = Nothing
        Dim sCptCodeId As String = ""
        For Each oRow In fgBilledCodes.Rows
            ' The counter skips the first grid row (index 0). It is reset to 0 afterwards and
            ' reused to hold the query's count.
            If i > 0 Then
                ' Only ids above zero, or exactly -1, join the comma list. For grid ids 12, 0 and
                ' -1 the list becomes "12,-1".
                If oRow(0) > 0 Or oRow(0) = -1 Then
                    If sCptCodeId = "" Then
                        sCptCodeId = oRow(0).ToString
                    Else
                        sCptCodeId = sCptCodeId & "," & oRow(0).ToString
                    End If
                End If
            End If
            i = i + 1
        Next
        i = 0
        ' With no qualifying rows no query runs, and i stays 0, so the function returns False.
        If Not sCptCodeId = "" Then
            Dim dr As SqlClient.SqlDataReader
            Dim sSQL As String = "SELECT count(*) from patient_payment a, patient_payment_detail b where a.patient_id = " & _PatientId.ToString
            ' The "u" format starts with year-month-day, so keeping ten characters compares on the
            ' calendar date alone.
            sSQL = sSQL & " and a.payment_dt = '" & dtpPaymentDt.Value.Date.ToString("u").Substring(0, 10) & "' "
            sSQL = sSQL & " and a.reversed is null and a.payment_id = b.payment_id and b.cpt_code_id in (" & sCptCodeId & ")"
            dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
            While dr.Read
                i = intNullToEmpty(dr(0))
            End While
            dr.Close()
        End If
        ' Any positive count is treated as a duplicate.
        If i > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Fees load - Code search on Column header"

    ''' <summary>
    ''' The placeholder is cleared only when both the text and the steel-blue colour match, so a
    ''' typed value of "Code" in black is kept.
    ''' </summary>
    Private Sub txtCodeSearch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodeSearch.GotFocus
        bColFocusTriggered = True
        If txtCodeSearch.Text = "Code" And txtCodeSearch.ForeColor = System.Drawing.Color.SteelBlue Then
            txtCodeSearch.Text = ""
            txtCodeSearch.ForeColor = System.Drawing.Color.Black
        End If
        bColFocusTriggered = False
    End Sub

    ''' <summary>
    ''' Restoring the placeholder in steel blue is what lets FilterColSearch tell it apart from a
    ''' real search.
    ''' </summary>
    Private Sub txtCodeSearch_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodeSearch.LostFocus
        bColFocusTriggered = True
        If txtCodeSearch.Text = "" Then
            txtCodeSearch.Text = "Code"
            txtCodeSearch.ForeColor = System.Drawing.Color.SteelBlue
        End If
        bColFocusTriggered = False
    End Sub

    ''' <summary>
    ''' Each user keystroke reloads the fees. Text that the focus handlers set is ignored because
    ''' they raise bColFocusTriggered around the change.
    ''' </summary>
    Private Sub txtCodeSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodeSearch.TextChanged
        If bColFocusTriggered Then
        Else
            LoadFees()
        End If
    End Sub

    ''' <summary>
    ''' Same placeholder handling as the Code box, using "Alt Code".
    ''' </summary>
    Private Sub txtAltCodeSearch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltCodeSearch.GotFocus
        bColFocusTriggered = True
        If txtAltCodeSearch.Text = "Alt Code" And txtAltCodeSearch.ForeColor = System.Drawing.Color.SteelBlue Then
            txtAltCodeSearch.Text = ""
            txtAltCodeSearch.ForeColor = System.Drawing.Color.Black
        End If
        bColFocusTriggered = False
    End Sub

    Private Sub txtAltCodeSearch_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltCodeSearch.LostFocus
        bColFocusTriggered = True
        If txtAltCodeSearch.Text = "" Then
            txtAltCodeSearch.Text = "Alt Code"
            txtAltCodeSearch.ForeColor = System.Drawing.Color.SteelBlue
        End If
        bColFocusTriggered = False
    End Sub

    ''' <summary>
    ''' Reloads fees on typed changes only, as with the Code box.
    ''' </summary>
    Private Sub txtAltCodeSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltCodeSearch.TextChanged
        If bColFocusTriggered Then
        Else
            LoadFees()
        End If
    End Sub

    ''' <summary>
    ''' Same placeholder handling, using "Description".
    ''' </summary>
    Private Sub txtDescriptionSearch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescriptionSearch.GotFocus
        bColFocusTriggered = True
        If txtDescriptionSearch.Text = "Description" And txtDescriptionSearch.ForeColor = System.Drawing.Color.SteelBlue Then
            txtDescriptionSearch.Text = ""
            txtDescriptionSearch.ForeColor = System.Drawing.Color.Black
        End If
        bColFocusTriggered = False
    End Sub

    Private Sub txtDescriptionSearch_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescriptionSearch.LostFocus
        bColFocusTriggered = True
        If txtDescriptionSearch.Text = "" Then
            txtDescriptionSearch.Text = "Description"
            txtDescriptionSearch.ForeColor = System.Drawing.Color.SteelBlue
        End If
        bColFocusTriggered = False
    End Sub

    Private Sub txtDescriptionSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescriptionSearch.TextChanged
        If bColFocusTriggered Then
        Else
            LoadFees()
        End If
    End Sub

    ''' <summary>
    ''' Adds nothing until bLoadComplete is set and gEnableCptCodeColSearch is on. A box filters
    ''' only when it is non-empty and not steel blue. Single quotes are doubled and the text is
    ''' wrapped in %, so it matches anywhere in the field: typing 99 in Code adds " and a.cpt_code
    ''' like '%99%' ". The caller's query must alias the code table as a.
    ''' </summary>
    Private Sub FilterColSearch(ByRef SQL As String)

        If bLoadComplete Then
            If gEnableCptCodeColSearch Then
                Dim blnFilterApplied As Boolean
                blnFilterApplied = Not txtCodeSearch.Text = "" And Not txtCodeSearch.ForeColor = System.Drawing.Color.SteelBlue
                If blnFilterApplied Then SQL = SQL & " and a.cpt_code like '%" & txtCodeSearch.Text.Replace("'", "''") & "%' "

                blnFilterApplied = Not txtAltCodeSearch.Text = "" And Not txtAltCodeSearch.ForeColor = System.Drawing.Color.SteelBlue
                If blnFilterApplied Then SQL = SQL & " and a.alternate_code like '%" & txtAltCodeSearch.Text.Replace("'", "''") & "%' "

                blnFilterApplied = Not txtDescriptionSearch.Text = "" And Not txtDescriptionSearch.ForeColor = System.Drawing.Color.SteelBlue
                If blnFilterApplied Then SQL = SQL & " and a.description like '%" & txtDescriptionSearch.Text.Replace("'", "''") & "%' "

            End If
        End If
    End Sub
#End Region

#Region "Inventory"
    ''' <summary>
    ''' Reads this patient's detail lines for the given payment, but only codes of type 'Other' with
    ''' a non-null quantity. It passes each line's code id and units to IncreaseItemQty, so a line
    ''' of 3 units hands 3 back for that code. Null ids or units come through intNullToEmpty.
    ''' </summary>
    Private Sub ReversePaymentInventory(ByVal PaymentId As Integer)
        Dim sSql As String
        sSql = "SELECT b.cpt_code_id, b.units from patient_payment a, patient_payment_detail b, cpt_codes c where a.patient_id = " & _PatientId.ToString
        sSql = sSql & " and a.payment_id = " & PaymentId.ToString
        sSql = sSql & " and a.payment_id = b.payment_id and b.cpt_code_id = c.cpt_code_id and c.type = 'Other' and c.quantity is not null "
        Dim dr As SqlClient.SqlDataReader
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSql)
        Dim iPaymentCptCodeId, iUnits As Integer
        While dr.Read
            iPaymentCptCodeId = intNullToEmpty(dr("cpt_code_id"))
            iUnits = intNullToEmpty(dr("units"))
            IncreaseItemQty(iPaymentCptCodeId, iUnits)
        End While
        ' The reader must be closed before the shared connection runs another command.
        dr.Close()
    End Sub
#End Region

    ''' <summary>
    ''' As a Structure this is copied on assignment, so field changes made to a copy do not reach
    ''' the original.
    ''' </summary>
    Private Structure ChargeInfo
        Public ChargeType As String
        Public InsCharge As String
        Public GroupCharge As String
        Public FileToInsurance As String
        Public PatientCopay As Decimal
        Public PatBalance As Decimal
        Public InsBalance As Decimal
        Public PatDueAmt As Decimal
        Public InsDueAmt As Decimal
        Public InsPercent As Decimal
        Public PatPercent As Decimal
        Public bInsUpdated As Boolean
        Public PatDeductible As Decimal
        Public FixedDueAmt As Decimal
        Public FixedBalance As Decimal
        Public BillingUnits As String
    End Structure

    ''' <summary>
    ''' Also a value type: assigning it to another variable or passing it ByVal copies every field.
    ''' </summary>
    Private Structure MembershipInfo
        Public MembershipId As Integer
        Public PatientMembershipId As Integer
        Public CptCode As String
        Public CptCodeId As Integer
        Public VisitsLeft As Integer
        Public CountByUnits As Boolean
        Public UnitsBeingSaved As Integer
    End Structure

    ''' <summary>
    ''' Any parameterless Sub can be bound to this delegate type.
    ''' </summary>
    Public Delegate Sub PopulateEventHandler()

End Class
