' Keeps the payment form's billed-code diagnosis pointers in step with the phys_exam_charges
' table, fills saved-card payment options and runs saved-card purchases, finds the next and
' previous appointments, caches insurance copay and don't-file overrides, and validates the form.
' UpdateDiagnosisPointing changes only the grid and the ChargesToDeleteFromVisit list.
' UpdateVisitDiagnosisPointers later writes both to the database, after auditing what is stored.
' GetXCAccountID must run before ChargedToSavedCreditCard, because it fills the
' saved_card_xcaccount field that the purchase needs. LoadCopayOverrides and LoadDontFileOverrides
' fill the lists that GetPatientCopay and GetDontFileToInsurance search against the form's current
' _InsuranceId.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input

Imports melralin.solutions.globals
Imports Melralin.Solutions.swdbhelper.dbHelper
Imports Melralin.Solutions.swWindowControls
Imports melralin.solutions.globals.swglobals

Partial Public Class PatientPayment
    Inherits swfrmStandardSave.swfrmStandardSave


    ''' <summary>
    ''' Grid and field changes only; nothing is written to the database until
    ''' UpdateVisitDiagnosisPointers runs.
    ''' </summary>
    Private Sub UpdateDiagnosisPointing(ByVal ReturnCharges As ArrayList, ByVal UpdateMissingCharges As Boolean)

        'This routine is called when icd pointers are selected from the payment window and need to update
        'in the fgBilledCodes grid.

        Dim i As Integer
        Dim dp As New swglobals.structChargeDiagPointing
        Dim r As C1.Win.C1FlexGrid.Row

        ' Each returned entry may update several grid rows, because every non-header row whose
        ' column 0 equals its CptCodeId gets the same four pointers.
        For i = 0 To ReturnCharges.Count - 1
            dp = CType(ReturnCharges.Item(i), swglobals.structChargeDiagPointing)


            For Each r In fgBilledCodes.Rows
                ' Row 0 is the header row, so it is skipped.
                If r.Index > 0 And r(0) <> Nothing Then
                    If r(0) = dp.CptCodeId Then
                        r("icd1_id") = dp.ICD1
                        r("icd2_id") = dp.ICD2
                        r("icd3_id") = dp.ICD3
                        r("icd4_id") = dp.ICD4
                        r("icdresolved") = "Y"
                    End If
                End If
            Next

            ' Removed charges build a comma-separated id list, so removing ids 12 and then 15
            ' gives "12,15". This list is used as-is in a SQL "in (...)" clause.
            If dp.MismatchAction = "Remove" Then
                If ChargesToDeleteFromVisit = "" Then
                    ChargesToDeleteFromVisit = dp.CptCodeId.ToString
                Else
                    ChargesToDeleteFromVisit = ChargesToDeleteFromVisit + "," + dp.CptCodeId.ToString
                End If
            End If

        Next

        ' Set even when ReturnCharges is empty.
        DiagnosisPointersUpdated = True


    End Sub

    Private Sub UpdateVisitDiagnosisPointers()

        'This routine loops through all the billing rows and updates the pointers in the database.

        Dim c As New ChargeInfo
        ' Runs before any write, so the audit records the pointers as they were stored before this
        ' save.
        BuildDiagnosisPointersAudit()


        Dim r As C1.Win.C1FlexGrid.Row
        For Each r In fgBilledCodes.Rows
            If r.Index > 0 And r(0) <> Nothing Then
                c = CType(r.UserData, ChargeInfo)
                ' Only charges typed "Billing" are saved to phys_exam_charges; other rows are left
                ' alone.
                If c.ChargeType = "Billing" Then


                    ' The literal text "null" goes straight into the SQL, so an empty or zero
                    ' pointer is stored as a database NULL rather than 0.
                    Dim icd1 As String = "null"
                    Dim icd2 As String = "null"
                    Dim icd3 As String = "null"
                    Dim icd4 As String = "null"


                    ' Invariant culture keeps the numbers free of culture-specific formatting
                    ' inside the SQL text.
                    If r("icd1_id").ToString <> "" And r("icd1_id").ToString <> "0" Then icd1 = CInt(r("icd1_id")).ToString(CultureInfo.InvariantCulture)
                    If r("icd2_id").ToString <> "" And r("icd2_id").ToString <> "0" Then icd2 = CInt(r("icd2_id")).ToString(CultureInfo.InvariantCulture)
                    If r("icd3_id").ToString <> "" And r("icd3_id").ToString <> "0" Then icd3 = CInt(r("icd3_id")).ToString(CultureInfo.InvariantCulture)
                    If r("icd4_id").ToString <> "" And r("icd4_id").ToString <> "0" Then icd4 = CInt(r("icd4_id")).ToString(CultureInfo.InvariantCulture)

                    Dim cptCodeId As String = CInt(r(0)).ToString(CultureInfo.InvariantCulture)
                    ' Column 4 holds the unit count. The invariant culture keeps the decimal point
                    ' a period, so 1.5 units stay "1.5" in the SQL.
                    Dim itemCount As String = Convert.ToDecimal(r(4)).ToString(CultureInfo.InvariantCulture)

                    ' One batch inserts the charge with row_version 1 when the visit has no row
                    ' for this code, and otherwise updates its count and pointers.
                    Dim strSQL As String = "if not exists (select * from phys_exam_charges where visit_id = " + _VisitId.ToString + " and cpt_code_id = " + cptCodeId + ")"
                    strSQL += " begin "
                    strSQL += " insert into phys_exam_charges (visit_id, cpt_code_id, item_count, icd_1, icd_2, icd_3, icd_4, row_version) values ("
                    strSQL += _VisitId.ToString + "," + cptCodeId + "," + itemCount + "," + icd1 + "," + icd2 + "," + icd3 + "," + icd4 + ",1) "
                    strSQL += " end "
                    strSQL += " else "
                    strSQL += " begin "
                    strSQL += " update phys_exam_charges set item_count = " + itemCount + ", icd_1 = " + icd1 + ", icd_2 = " + icd2 + ", icd_3 = " + icd3 + ", icd_4 = " + icd4
                    strSQL += " where visit_id = " + _VisitId.ToString + " and cpt_code_id = " + cptCodeId
                    strSQL += " end "

                    ExecuteNonQuery(swglobals.gDBConnection1, CommandType.Text, strSQL)
                End If
            End If
        Next

        ' Deletes run after the upserts, so a charge marked "Remove" is gone even if it was also
        ' upserted in the loop above.
        If ChargesToDeleteFromVisit <> "" Then
            'remove all these charges from the phys exam charges table
            Dim strSQL As String = "delete from phys_exam_charges where visit_id = " + _VisitId.ToString + " and cpt_code_id in (" + ChargesToDeleteFromVisit + ")"
            ExecuteNonQuery(swglobals.gDBConnection1, CommandType.Text, strSQL)
        End If

    End Sub
    Private Sub BuildDiagnosisPointersAudit()

        Dim sTmp As String = ""
        Dim sCptCode As String
        Dim dr As SqlDataReader
        Dim icd1 As String
        Dim icd2 As String
        Dim icd3 As String
        Dim icd4 As String

        'Get Charges in pec table
        Dim strSQL As String = "select cpt_code, icd_1, icd_2, icd_3, icd_4 from phys_exam_charges a, cpt_codes b where a.visit_id = " + _VisitId.ToString + " and a.cpt_code_id = b.cpt_code_id "
        ' Joins to cpt_codes so the audit shows the CPT code text instead of its id.
        dr = ExecuteReader(swglobals.gDBConnection1, CommandType.Text, strSQL)
        While dr.Read
            sCptCode = swglobals.sNullToEmpty(dr("cpt_code"))
            icd1 = GetICDCode(intNullToEmpty(dr("icd_1")))
            icd2 = GetICDCode(intNullToEmpty(dr("icd_2")))
            icd3 = GetICDCode(intNullToEmpty(dr("icd_3")))
            icd4 = GetICDCode(intNullToEmpty(dr("icd_4")))

            ' Each charge goes on its own line. The first pointer follows the CPT code after a
            ' space, and later ones are joined with ";".
            If sTmp = "" Then sTmp = "CPT Code: " + sCptCode Else sTmp = sTmp + vbCrLf + "CPT Code: " + sCptCode

            Dim Separator As String = " "
            If icd1 <> "" Then sTmp = sTmp + Separator + icd1 : Separator = ";"
            If icd2 <> "" Then sTmp = sTmp + Separator + icd2 : Separator = ";"
            If icd3 <> "" Then sTmp = sTmp + Separator + icd3 : Separator = ";"
            If icd4 <> "" Then sTmp = sTmp + Separator + icd4


        End While
        dr.Close()

        ' No audit row is written when the visit has no stored charges.
        If sTmp <> "" Then
            AuditInsert(Me.ZScreenId, _PatientId, _CaseId, _VisitId, "Diagnosis Pointers", sTmp, "", "", "M")
        End If
    End Sub
    Private Sub AddCopayToPaymentsIfNeeded()

        'find a row in the grid where rowCopay is nothing
        'add a payment row for the patient for the copay
        Dim bExists As Boolean
        Dim i As Integer
        ' Looks for an existing payment row tagged "Copay" in its UserData.
        For i = 0 To fgPayments.Rows.Count - 1
            If CType(fgPayments.Rows(i), C1.Win.C1FlexGrid.Row).UserData <> Nothing Then
                If CType(fgPayments.Rows(i), C1.Win.C1FlexGrid.Row).UserData = "Copay" Then
                    bExists = True
                End If
            End If
        Next

        ' The flag allows only one automatic copay row; once it is set, later calls never press
        ' the copay button again.
        If Not bExists And bAddedCopayOnceAlready = False Then
            bAddedCopayOnceAlready = True
            pbCopay.PerformClick()
        End If


    End Sub

    Public Sub CheckSavedCreditCard()

        Dim strSQL As String = "SELECT * FROM payment_card WHERE patient_id = " + _PatientId.ToString + " AND status = 'Active' "
        Dim dr As SqlDataReader = ExecuteReader(swglobals.gDBConnection1, CommandType.Text, strSQL)
        While dr.Read
            ' Each active card is placed at the front of both option lists as "type - last four|",
            ' ahead of the existing options.
            PaymentOptionsExcharge = swglobals.sNullToEmpty(dr("type")) + " - " + swglobals.sNullToEmpty(dr("last_four_digits")) + "|" + PaymentOptionsExcharge
            PaymentOptionsExchargeWithPrepaid = swglobals.sNullToEmpty(dr("type")) + " - " + swglobals.sNullToEmpty(dr("last_four_digits")) + "|" + PaymentOptionsExchargeWithPrepaid
        End While
        dr.Close()

    End Sub

    Public Function GetXCAccountID() As String

        Dim xc_account_id As String = ""
        Dim strSQL As String = "SELECT * FROM payment_card WHERE patient_id = " + _PatientId.ToString + " AND status = 'Active' "
        Dim dr As SqlDataReader = ExecuteReader(swglobals.gDBConnection1, CommandType.Text, strSQL)

        ' With several active cards, the last row read wins.
        While dr.Read
            xc_account_id = swglobals.sNullToEmpty(dr("xc_account_id"))
            ' Stored for ChargedToSavedCreditCard, which sends nothing without it.
            saved_card_xcaccount = swglobals.sNullToEmpty(dr("xc_account_id"))
        End While

        dr.Close()

        Return xc_account_id

    End Function

    ''' <summary>
    ''' Returns the response text filled by XC_eXpressLink. If no saved alias is set, it returns an
    ''' empty builder and makes no charge call.
    ''' </summary>
    Public Function ChargedToSavedCreditCard(ByVal stotal As String) As StringBuilder

        Dim xc_return As New StringBuilder(2000)


        ' A receipt number is generated even when no charge call follows.
        Dim receipt As String = swglobals.GenerateReceiptNumber(swglobals.gnEmployeeId.ToString)
        ' For a String, comparing with Nothing also matches "", so an empty account id skips the
        ' charge as well.
        If saved_card_xcaccount <> Nothing Then
            ' stotal is parsed with the current culture by Convert.ToDecimal.
            XC_eXpressLink(Handle, swglobals.XC_PurchaseWithAlias(Convert.ToDecimal(stotal), saved_card_xcaccount, XUserId, XPassword, swglobals.gnEmployeeId.ToString, receipt), xc_return)
        End If

        Return xc_return

    End Function
    Private Sub lblNextAppointmentDt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles lblNextAppointmentDt.TextChanged

        ' Red marks a patient with no upcoming appointment.
        If lblNextAppointmentDt.Text = "None" Then
            lblNextAppointmentDt.ForeColor = Drawing.Color.Red
        Else
            lblNextAppointmentDt.ForeColor = Drawing.Color.Black
        End If

    End Sub

    Private Sub pbCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopy.Click

        ' Shares the previous appointment id through a global so another screen can copy from it.
        gAppointmentId_copy = _PrevAppointmentId

    End Sub


    Private Sub GetNextAppointmentDate()

        ' Stays "None" unless a qualifying appointment is found below.
        lblNextAppointmentDt.Text = "None"

        Dim dr As SqlDataReader
        ' Takes the earliest appointment after the offset current date, leaving out the
        ' appointment being paid for and cancelled or deleted statuses.
        Dim strSQL As String = "SELECT Min(start_dt) appStartDt FROM appointments " & _
        "WHERE patient_id = " + _PatientId.ToString & " and start_dt > dbo.offsetdate(" + gTimeOffset.ToString + ") and appointment_id != " + _AppointmentId.ToString + " "

        'added statuses 3 and 4 to filter for cancelled and deleted system
        strSQL = strSQL & " and (status_id not in (3,4) or status_id is null) "

        dr = ExecuteReader(gDBConnection1, CommandType.Text, strSQL)
        While dr.Read
            ' Year 1 is the empty value for a NULL minimum, which the query returns when no
            ' appointment matches.
            If dtNullToEmpty(dr("appStartDt")).Year <> 1 Then
                ' Only appointments after midnight tonight are shown, so one later today still
                ' leaves "None".
                If dtNullToEmpty(dr("appStartDt")) > Date.Today.AddDays(1) Then
                    ' The format gives a two-digit month/day/year, the short weekday name and a
                    ' 12-hour time with AM/PM.
                    lblNextAppointmentDt.Text = dtNullToEmpty(dr(0)).ToString("MM/dd/yy ddd hh:mm tt")
                End If
            End If
        End While
        dr.Close()

    End Sub

    Private Sub GetPrevAppointmentId()

        ' The current appointment is used when there is one; the lookup below runs only when the
        ' id is 0.
        _PrevAppointmentId = _AppointmentId

        Dim dr As SqlDataReader
        If _PrevAppointmentId = 0 Then

            ' Format "u" begins with yyyy-MM-dd, so the first 10 characters give today's date for
            ' a "start before today" filter. The highest id before today is taken.
            Dim strSQL As String = "SELECT Max(appointment_id) appointment_id FROM appointments" & _
            " WHERE patient_id = " + _PatientId.ToString & " and start_dt < '" & Date.Today.ToString("u").Substring(0, 10) & "' "
            dr = ExecuteReader(gDBConnection1, CommandType.Text, strSQL)
            While dr.Read
                _PrevAppointmentId = intNullToEmpty(dr("appointment_id"))
            End While
            dr.Close()

        End If

        ' Copying stays disabled when no appointment is found.
        If _PrevAppointmentId = 0 Then pbCopy.Enabled = False

    End Sub

    ''' <summary>
    ''' Returns the PatientMembershipId of the first non-standard membership for this CPT code, or 0
    ''' when none matches.
    ''' </summary>
    Private Function ContainsCptCodeId(ByVal cptcodeId As Integer) As Integer

        Dim e As MembershipInfo

        For Each e In aPatientNonStandardMemberships
            If e.CptCodeId = cptcodeId Then
                Return e.PatientMembershipId
            End If
        Next

        Return 0

    End Function

    Private Function ContainsMembershipId(ByVal patMembershipId As Integer, ByVal Units As Integer) As Integer

        Dim i As Integer

        Dim e As MembershipInfo

        For i = 0 To aPatientNonStandardMemberships.Count - 1
            e = CType(aPatientNonStandardMemberships(i), MembershipInfo)
            If e.PatientMembershipId = patMembershipId Then
                ' The changed entry is written back into the list so the stored item carries the
                ' new unit count. The return value is that membership id, or 0 when none matches.
                e.UnitsBeingSaved = Units
                aPatientNonStandardMemberships(i) = e
                Return e.PatientMembershipId
            End If
        Next

        Return 0

    End Function


    Private Sub LoadCopayOverrides()

        Dim e As New InsuranceCopayOverride

        Dim dr As SqlDataReader
        Dim strSQL As String


        ' Only rows with a patient copay set are cached, for GetPatientCopay.
        strSQL = "SELECT insurance_id, cpt_code_id, patient_copay, dont_file_to_insurance " & _
        "from insurance_modifiers WHERE patient_copay is not null"

        dr = ExecuteReader(gDBConnection1, CommandType.Text, strSQL)
        While dr.Read

            e.InsuranceId = intNullToEmpty(dr("insurance_id"))
            e.CptCodeId = intNullToEmpty(dr("cpt_code_id"))
            e.Copay = decNullToZero(dr("patient_copay"))
            e.DontFileToInsurance = sNullToEmpty(dr("dont_file_to_insurance")).Trim

            InsuranceCopayOverrides.Add(e)

            e = Nothing

        End While
        dr.Close()
    End Sub
    Private Sub LoadDontFileOverrides()

        Dim e As New InsuranceCopayOverride

        Dim dr As SqlDataReader
        Dim strSQL As String

        ' Only rows flagged 'Y' are cached, for GetDontFileToInsurance.
        strSQL = "SELECT insurance_id, cpt_code_id, patient_copay, dont_file_to_insurance " & _
        "from insurance_modifiers WHERE dont_file_to_insurance = 'Y'"

        dr = ExecuteReader(gDBConnection1, CommandType.Text, strSQL)
        While dr.Read

            e.InsuranceId = intNullToEmpty(dr("insurance_id"))
            e.CptCodeId = intNullToEmpty(dr("cpt_code_id"))
            e.Copay = decNullToZero(dr("patient_copay"))
            e.DontFileToInsurance = sNullToEmpty(dr("dont_file_to_insurance")).Trim

            InsuranceDontFileOverrides.Add(e)

            e = Nothing

        End While
        dr.Close()

    End Sub

    Private Function GetPatientCopay(ByVal CptCodeId As Integer, ByVal PatientCopay As Decimal) As Decimal

        Dim i As Integer

        Dim bOverrideFound As Boolean
        Dim nCopay As Decimal
        Dim e As New InsuranceCopayOverride

        ' The whole list is scanned, so when two overrides match the insurance and code, the later
        ' one's copay is returned.
        For i = 0 To InsuranceCopayOverrides.Count - 1

            e = CType(InsuranceCopayOverrides(i), InsuranceCopayOverride)

            If e.InsuranceId = _InsuranceId And e.CptCodeId = CptCodeId Then
                nCopay = e.Copay
                bOverrideFound = True
            End If

        Next

        If bOverrideFound Then
            Return nCopay
        Else
            ' With no matching override, the copay passed in comes back unchanged.
            Return PatientCopay
        End If

    End Function
    Private Function GetDontFileToInsurance(ByVal CptCodeId As Integer) As Boolean

        Dim i As Integer

        Dim bOverrideFound As Boolean
        Dim e As New InsuranceCopayOverride

        For i = 0 To InsuranceDontFileOverrides.Count - 1

            e = CType(InsuranceDontFileOverrides(i), InsuranceCopayOverride)

            ' Any single match for the current insurance and code is enough to return True.
            If e.InsuranceId = _InsuranceId And e.CptCodeId = CptCodeId _
            And e.DontFileToInsurance = "Y" Then
                bOverrideFound = True
            End If

        Next

        If bOverrideFound Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Overrides Function ValidateForm() As Boolean

        ' The duplicate check is skipped when the global flag turns warnings off or an existing
        ' transaction is being edited.
        If gDoNotWarnDuplicateTrans = False And Not _EditingTransation Then
            If FindDuplicateTrans() = True Then

                If MessageBox.Show("One or more of the transactions entered aleady exists for this Payment Date.  Do you wish to continue?", _
                    "Payment Validation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    ' Answering No is the only path that returns False. The checks below only add
                    ' error messages and still return True.
                    Return False
                End If

            End If
        End If

        If CBool(MembershipPayment) Then
            ' Cell (1,0) is the first payment row's type column; an empty value means no payment
            ' was entered.
            If fgPayments(1, 0) = "" Then
                Me.AddErrorMessage("This is a membership payment.  Please enter a payment amount.")
            End If
            If txtOutstanding.Value <> 0 Then
                Me.AddErrorMessage("This is a membership payment.  The amount of the membership and the amount paid must be the same.")
            End If
        End If

        If RefundRowExists() Then

            'Issue a warning if charges are not zero
            If txtOutstanding.Value <> 0 Then
                Me.AddErrorMessage("Refund transactions must balance to Zero and ONLY contain refund items.")
            End If

            ' A value in row 2 means a second payment row exists.
            If Not fgPayments(2, 0) = Nothing Then
                Me.AddErrorMessage("Refund transactions can only have one payment row.")
            End If

            If fgPayments(1, 1) = Nothing Then
                Me.AddErrorMessage("Refund transactions must have one payment row.")
            End If

        End If

        Return True
    End Function

    Private Function RefundRowExists() As Boolean

        ' Reset on every call, so the flag follows the grid's current contents.
        bRefundTransaction = False

        Dim r As Row
        For Each r In fgPayments.Rows
            If r(0) <> Nothing Then
                ' The first row whose column 0 is "Refund" sets the flag and ends the search.
                If r(0) = "Refund" Then
                    bRefundTransaction = True
                    Return True
                End If
            End If
        Next
        Return False
    End Function

End Class
