' Loads a patient's cases into the case combo box and reads the tax rate from system settings.
' When a case is chosen, it reads that case's insurance, copay, coverage, deductible, fee profile
' and office into form fields. It also opens a payment receipt, applies an appointment's case, fee
' profile and date, and fills the billed-codes grid from visit charges. CaseId and InsuranceId are
' kept in step with the combo items, and the selection handler and LoadAppointmentDetails look
' them up by combo position, so loadCases must run first. LoadChargesFromVisit then depends on the
' _FeeProfileId, _CaseId and payment date set by those steps.
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper.dbHelper
Imports SchedulerShared.modMain
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data.SqlTypes
Imports C1.Win.C1FlexGrid
Imports Melralin.Solutions

Partial Public Class PatientPayment
    Inherits swfrmStandardSave.swfrmStandardSave

    ''' <summary>
    ''' Builds one combo item per active case of _PatientId, newest case id first, and selects the
    ''' item whose id equals _CaseId, or the first item if none matches.
    ''' </summary>
    Private Sub loadCases()
        Dim sDesc As String
        Dim sCaseDescription As String
        Dim lCaseId As Integer
        Dim sSQL As String
        Dim dr As SqlDataReader
        ' Stays -1 when no row matches _CaseId, which sends the selection to the first item below.
        Dim SelectedInxex As Integer = -1
        Dim sDispStr As String

        'clear the combobox
        cmbCases.Items.Clear()
        ' These lists are cleared with the combo so that position i in each list always describes
        ' combo item i.
        CaseId.Clear()
        InsuranceId.Clear()

        'load it with the available cases
        Dim counter As Integer = 0
        ' The LEFT JOIN to visits keeps cases that have no visits, and GROUP BY with MIN gives one
        ' row per case holding its earliest visit date. ORDER BY 1 desc sorts by case_id from
        ' highest to lowest.
        sSQL = " SELECT a.case_id, b.description case_desc, case_description, insurance_id, min(d.visit_date) visit_date  "
        sSQL &= " FROM cases a "
        sSQL &= " LEFT JOIN case_type b ON a.case_type_id = b.case_type_id "
        sSQL &= " LEFT JOIN visits d ON a.patient_id = d.patient_id and a.case_id = d.case_id "
        sSQL &= " WHERE a.patient_id = " & _PatientId.ToString
        sSQL &= " AND  (a.status is null or a.status != 'InActive') "
        sSQL &= " GROUP BY a.case_id, b.description, case_description,insurance_id  "
        sSQL &= " ORDER BY 1 desc "

        dr = ExecuteReader(gDBConnection1, CommandType.Text, sSQL)

        While dr.Read

            'put the case id into the array
            CaseId.Add(intNullToEmpty(dr(0)))

            'insurance id
            InsuranceId.Add(intNullToEmpty(dr("insurance_id")))

            'case Description
            sDesc = sNullToEmpty(dr("case_desc"))

            'case Description
            sCaseDescription = sNullToEmpty(dr("case_description"))
            ' The case's own description wins over the case type name. For example, "Low back" is
            ' shown instead of the type "Chiropractic", and a blank description falls back to the
            ' type.
            If Not sCaseDescription = "" Then
                sDispStr = sCaseDescription
            Else
                sDispStr = sDesc
            End If
            ' The first-visit suffix is added only when the earliest visit date is not
            ' DateTime.MinValue. For example, the item reads "Low back,  First Visit: " followed
            ' by the date.
            If Not dtNullToEmpty(dr("visit_date")) = DateTime.MinValue Then
                sDispStr = sDispStr & ",  First Visit: " & CStr(dr("visit_date"))
            End If

            ' Case ids are compared as text. Counter is the position the item will take when it is
            ' added below.
            If _CaseId.ToString = dr.GetInt32(0).ToString Then
                SelectedInxex = counter
            End If

            'Add the combobo
            cmbCases.Items.Add(sDispStr)
            ' One item is added per row, so counter always equals the next item's index.
            counter += 1
        End While
        dr.Close()

        'go to the selected case item 
        If gCallFromScheduler Then
            ' Setting SelectedIndex raises cmbCases_SelectedIndexChanged, which loads the chosen
            ' case's insurance, deductible, fee profile and office.
            If SelectedInxex = -1 Then
                If cmbCases.Items.Count > 0 Then cmbCases.SelectedIndex = 0
            Else
                cmbCases.SelectedIndex = SelectedInxex
            End If
        Else
            If SelectedInxex = -1 Then
                If cmbCases.Items.Count > 0 Then cmbCases.SelectedIndex = 0
            Else
                cmbCases.SelectedIndex = SelectedInxex
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets _TaxRate as a fraction from the percentage stored in system_settings. For example,
    ''' "8.25" becomes 0.0825, and an empty or non-numeric value leaves 0.
    ''' </summary>
    Private Sub GetTaxRate()
        Dim dr As SqlDataReader
        Dim sTaxRate As String = ""
        Dim sSQL As String
        ' Reset first so that a missing row or a bad value yields 0 rather than an earlier rate.
        _TaxRate = 0
        sSQL = "select tax_rate from system_settings"

        dr = ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        If dr.Read Then
            If Not dr.IsDBNull(0) Then
                sTaxRate = sNullToEmpty(dr(0))
            End If
        End If
        dr.Close()

        If Not sTaxRate = "" Then
            If IsNumeric(sTaxRate) Then
                _TaxRate = CType(sTaxRate, Decimal) * 0.01
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the receipt for _PaymentId without blocking the form. When an email address is known,
    ''' the viewer is also given the address, the patient name and a True flag.
    ''' </summary>
    Private Sub btnPrintReceipt_Click(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles btnPrintReceipt.Click

        ' In Visual Basic, comparing a String to Nothing with = is also true for an empty string,
        ' so a blank address takes this branch too.
        If _email_address = Nothing Then
            Dim receipt As New SchedulerShared.ReportViewer(_PaymentId)

            CenterWindowInTab(receipt)
            receipt.Show()
        Else
            Dim receipt As New SchedulerShared.ReportViewer(_PaymentId, _email_address, _patientName, True)

            CenterWindowInTab(receipt)
            receipt.Show()
        End If

    End Sub
    ''' <summary>
    ''' Runs each time the case selection changes, including when loadCases and
    ''' LoadAppointmentDetails set it. The code expects a valid selected index, because CaseId is
    ''' read by that index on the first line. Steps run in this order: insurance, case fields,
    ''' deductible window, fee profile, then office.
    ''' </summary>
    Private Sub cmbCases_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCases.SelectedIndexChanged
        _CaseId = CaseId(cmbCases.SelectedIndex)
        Dim dr As SqlDataReader
        Dim sSQL As String
        Dim dtStartDate As DateTime
        Dim dtEndDate As DateTime
        Dim FeeProfileId As Integer
        Dim dt As Date
        If cmbCases.Items.Count > 0 And Not cmbCases.Text = "" Then
            Try
                ' InsuranceId holds the insurance for the selected case at the same position as
                ' CaseId.
                _InsuranceId = CType(InsuranceId(cmbCases.SelectedIndex), Integer)

                LoadInsuranceAllowedAmounts(_InsuranceId, AllowedAmounts)


            Catch ex As Exception
                'does nnothing, do not remove as it cause the payment screen goes non responsive.
            End Try

        End If

        ' Cleared on every case change and not set again in this handler.
        _DeductibleMet = False

        ' Reads the single case row for this patient and the selected case.
        sSQL = "select fee_profile_id, insur_copay, pay_type, coverage_percent, office_id, deductible, deductible_start_dt, copay_is_max_amt from cases where patient_id = " & _PatientId.ToString & _
               " and case_id = " & CaseId(cmbCases.SelectedIndex).ToString

        dr = ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        If dr.Read Then
            If Not dr.IsDBNull(0) Then
                FeeProfileId = intNullToEmpty(dr(0))
            End If

            ' A null, non-numeric or unconvertible copay gives 0.
            If IsNumeric(sNullToEmpty(dr(1))) Then
                Try
                    _InsurCopay = CType(sNullToEmpty(dr(1)), Decimal)
                Catch ex As Exception
                    _InsurCopay = 0
                End Try
            Else
                _InsurCopay = 0
            End If

            _InsurCoveragePercent = decNullToZero(dr("coverage_percent"))

            _InsurPayType = sNullToEmpty(dr("pay_type")).Trim

            _CaseOfficeId = intNullToEmpty(dr("office_id"))

            _PatientDeductible = decNullToZero(dr("deductible"))
            _DeductibleStartDt = dtNullToEmpty(dr("deductible_start_dt"))

            _CopayIsMaxAmt = sNullToEmpty(dr("copay_is_max_amt")).Trim

        End If
        dr.Close()

        'if the patient even has a deductible set:
        If _PatientDeductible > 0 Then
            ' The deductible window is handled only when the case has a deductible amount and a
            ' start date.
            If Not _DeductibleStartDt = Date.MinValue Then
                'If the new visit date is after the deductible start date, then
                'add a year to the deductible start date
                dt = Now
                ' Rolls the start forward only once a full year has passed. For example, take a
                ' start of March 15 five years ago with today in February. Adding the five-year
                ' difference gives March 15 this year, which is later than today, so the start
                ' steps back to March 15 last year.
                If dt.Date >= _DeductibleStartDt.AddYears(1) Then
                    ' This moves the start date to the latest same month and day not after today. It
                    ' is written back to the case so later loads see the new start.
                    _DeductibleStartDt = _DeductibleStartDt.AddYears(Now.Date.Year - _DeductibleStartDt.Year)
                    If _DeductibleStartDt > Now.Date Then _DeductibleStartDt = _DeductibleStartDt.AddYears(-1)
                    ' The "u" format begins with yyyy-MM-dd, so the first ten characters give the
                    ' date for the SQL literal.
                    sSQL = "update cases set deductible_start_dt = '" & _
                            _DeductibleStartDt.ToString("u").Substring(0, 10) & "' where patient_id = " & _
                            _PatientId.ToString & " and case_id = " & _
                            CaseId(cmbCases.SelectedIndex).ToString
                    ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)
                End If
                ' Deductible use is counted over one year from the start. While a transaction is
                ' being edited, its payment id is passed; otherwise 0 is passed.
                If _EditingTransation Then
                    _DeductibleUsedSoFar = CalculateDeductible(_PatientId, CaseId(cmbCases.SelectedIndex), _
                                                               _DeductibleStartDt, _DeductibleStartDt.AddYears(1), _PaymentId)
                Else
                    _DeductibleUsedSoFar = CalculateDeductible(_PatientId, CaseId(cmbCases.SelectedIndex), _
                                                               _DeductibleStartDt, _DeductibleStartDt.AddYears(1), 0)
                End If
            End If

        End If


        ' A case fee profile locks the fee profile combo. It is applied only when the membership
        ' plan profile is not in use.
        If FeeProfileId > 0 Then

            'if it comes from membership payment dont change the fee profile
            If Not UsingPlanFeeProfile Then
                cmbFeeProfile.SelectedValue = FeeProfileId
                _FeeProfileId = FeeProfileId
            End If

            cmbFeeProfile.Enabled = False

        Else
            ' With no case fee profile, the profile flagged as default is used. If no such row
            ' exists, FeeProfileId stays 0 and the combo is set to 0. bLoading is false here, so
            ' the office block below always assigns an office on this path.
            bLoading = False
            'enable the combobox
            cmbFeeProfile.Enabled = True

            'check if the settings has a default fee profile selected

            sSQL = "select fee_profile_id FROM fee_profiles where default_fee_profile= 'Y'"


            dr = ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
            If dr.Read Then
                'load the current selected fee profile
                FeeProfileId = intNullToEmpty(dr(0))
                _FeeProfileId = FeeProfileId

            End If
            dr.Close()

            cmbFeeProfile.SelectedValue = FeeProfileId
            bLoading = False
        End If

        ' With multiple offices, the case office is used, or the system office when none is set.
        ' Otherwise the case office or office 1 is applied, but only when not loading.
        If gEnableMultiOffice Then
            cmbOffice.SelectedValue = If(_CaseOfficeId > 0, _CaseOfficeId, gSystemOfficeId)
        Else
            If Not bLoading Then
                If _CaseOfficeId > 0 Then
                    cmbOffice.SelectedValue = _CaseOfficeId
                Else
                    cmbOffice.SelectedValue = 1
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Applies the appointment's case, that case's fee profile and the start date to the form, then
    ''' locks the case and fee profile combos. The payment date stays editable only when security
    ''' allows editing transaction dates.
    ''' </summary>
    Private Sub LoadAppointmentDetails()
        Dim sSQL As String
        Dim dr As SqlDataReader

        Dim apptCaseId As Integer
        Dim PaymentDate As DateTime
        Dim FeeProfileId As Integer

        sSQL = "select a.start_dt, a.case_id, b.fee_profile_id "
        sSQL &= " from appointments a, cases b "
        sSQL &= " where a.appointment_id = " & _AppointmentId.ToString
        sSQL &= " and a.patient_id = b.patient_id and a.case_id = b.case_id "

        dr = ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        If dr.Read Then
            apptCaseId = intNullToEmpty(dr("case_id"))
            FeeProfileId = intNullToEmpty(dr("fee_profile_id"))
            PaymentDate = dtNullToEmpty(dr("start_dt"))
        End If
        dr.Close()

        'case 
        If apptCaseId > 0 AndAlso CaseId.IndexOf(apptCaseId) >= 0 Then
            ' CaseId positions match combo items, so IndexOf gives the item to select. This raises
            ' the case handler before the fee profile lines below run, so those lines decide the
            ' final fee profile.
            cmbCases.SelectedIndex = CaseId.IndexOf(apptCaseId)
        End If
        'Fee profile 
        If FeeProfileId > 0 Then
            If Not UsingPlanFeeProfile Then
                cmbFeeProfile.SelectedValue = FeeProfileId
                _FeeProfileId = FeeProfileId
            End If

        Else
            ' With no case fee profile, the default profile is used, or 0 when none is flagged.
            sSQL = "select fee_profile_id from fee_profiles where default_fee_profile = 'Y'"
            dr = ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
            If dr.Read Then
                FeeProfileId = intNullToEmpty(dr("fee_profile_id"))
            End If

            dr.Close()
            If Not UsingPlanFeeProfile Then
                cmbFeeProfile.SelectedValue = FeeProfileId
                _FeeProfileId = FeeProfileId
            End If
        End If
        'payment date 
        If Not PaymentDate = Date.MinValue Then
            ' Only the date part of the appointment start is kept for the payment date.
            dtpPaymentDt.Value = PaymentDate.Date
        End If

        'Disable Fields
        cmbCases.Enabled = False
        cmbFeeProfile.Enabled = False

        'Determin if Payment Date is edditable
        If gSecurityAllowEditTransactionDate = True Then
            dtpPaymentDt.Enabled = True
        Else
            dtpPaymentDt.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Fills fgBilledCodes with the charges of the matching visits and then recalculates totals.
    ''' CalledFrom 1 always clears the grid, while CalledFrom 2 drops the last row. Visits are found
    ''' through the appointment when it has been billed; otherwise they are the patient's visits for
    ''' this case on the payment date.
    ''' </summary>
    Private Sub LoadChargesFromVisit(ByVal CalledFrom As Integer)
        Dim sSQL As String
        Dim dr As SqlDataReader
        Dim lFeeInfo As ChargeInfo
        Dim crRow As Row
        Dim lAppointmentId As Integer
        Dim outstandingCopayBeforePayment As Decimal
        Dim membershipId As Integer
        Dim RowCounter As Integer = 1 'Start At 1

        'Variable Initiations
        Dim patientBalance As Decimal = 0
        Dim patientTotalBalance As Decimal = 0
        Dim CopayCheck As Decimal = 0
        'Added for membership Payments
        Dim bHasLoadedVisitCharges As Boolean = False

        'membership charges should not be added when loading through visit
        If MembershipPayment Then Exit Sub

        'sometimes users do not want to have the charges notes merged but they want to edit the ones that are already there
        If gMergeChargesFromNotes = False Or CalledFrom = 1 Then
            ' Removes every row after the first, so nothing is removed when only the first row
            ' exists.
            fgBilledCodes.Rows.RemoveRange(1, (fgBilledCodes.Rows.Count - 1))
        End If

        'we remove the last row in the grid because it contains the payment that a user should not be able to reload
        If CalledFrom = 2 Then
            If fgBilledCodes.Rows.Count > 1 Then
                fgBilledCodes.Rows.Remove((fgBilledCodes.Rows.Count - 1))
            End If
        End If

        'Check if Appointment has been billed
        If _AppointmentId > 0 Then
            ' lAppointmentId receives the count of visits linked to the appointment, and a count
            ' above zero selects the appointment-based query below.
            sSQL = "select count(*) from visits where appointment_id = " & _AppointmentId.ToString
            dr = ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
            If dr.Read Then
                lAppointmentId = intNullToEmpty(dr(0))
            End If
            dr.Close()
        End If

        'load the fee profile
        If _FeeProfileId = 0 Or _FeeProfileId = Nothing Then
            If UsingPlanFeeProfile Then
                _FeeProfileId = plan_fee_profile_id
            End If
        End If


        If lAppointmentId > 0 Then
            'select the Charges
            sSQL = "select 0, a.charge_id, a.cpt_code_id, b.cpt_code, b.alternate_code, b.description, a.item_count, icd_1, icd_2, icd_3, icd_4, a.provider_id, c.fee_amt, b.taxable, c.plan_fee, b.purchase_price, group_charge, b.type, b.file_to_insurance,v.visit_id,c.patient_copay "
            sSQL &= " from appointments aa, visits v, phys_exam_charges a,cpt_codes b, fee_profiles_cpt_amt c "
            sSQL &= " where aa.appointment_id = " & _AppointmentId.ToString & " and aa.appointment_id = v.appointment_id "
            sSQL &= " and v.visit_id = a.visit_id and a.cpt_code_id = b.cpt_code_id and a.cpt_code_id = c.cpt_code_id "
            sSQL &= " and aa.patient_id = v.patient_id and aa.case_id = v.case_id "
            sSQL &= " and c.fee_profile_id = " & _FeeProfileId.ToString
            sSQL &= " union all "
            ' The second part, tagged 1, prices with the default fee profile only the charges that
            ' have no price in the current profile, so each charge appears once. ORDER BY 2
            ' interleaves both parts by charge_id.
            sSQL &= "select 1, a.charge_id, a.cpt_code_id, b.cpt_code, b.alternate_code, b.description, a.item_count, icd_1, icd_2, icd_3, icd_4, a.provider_id, c.fee_amt, b.taxable, c.plan_fee, b.purchase_price, group_charge, b.type, b.file_to_insurance,v.visit_id,c.patient_copay "
            sSQL &= " from appointments aa, visits v, phys_exam_charges a,cpt_codes b, fee_profiles_cpt_amt c, fee_profiles d "
            sSQL &= " where aa.appointment_id = " & _AppointmentId.ToString & " and aa.appointment_id = v.appointment_id "
            sSQL &= " and v.visit_id = a.visit_id and a.cpt_code_id = b.cpt_code_id and a.cpt_code_id = c.cpt_code_id "
            sSQL &= " and aa.patient_id = v.patient_id and aa.case_id = v.case_id "
            sSQL &= " and c.fee_profile_id = d.fee_profile_id and d.default_fee_profile = 'Y' "
            sSQL &= " and a.charge_id not in (select a.charge_id "
            sSQL &= " from appointments aa, visits v, phys_exam_charges a,cpt_codes b, fee_profiles_cpt_amt c "
            sSQL &= " where aa.appointment_id = " & _AppointmentId.ToString & " and aa.appointment_id = v.appointment_id "
            sSQL &= " and v.visit_id = a.visit_id and a.cpt_code_id = b.cpt_code_id and a.cpt_code_id = c.cpt_code_id "
            sSQL &= " and c.fee_profile_id = " & _FeeProfileId.ToString & ")"
            sSQL &= " order by 2  "
        Else
            sSQL = "select 0, a.charge_id, a.cpt_code_id, b.cpt_code, b.alternate_code, b.description, a.item_count, icd_1, icd_2, icd_3, icd_4, a.provider_id, c.fee_amt, b.taxable, c.plan_fee, b.purchase_price, group_charge, b.type, b.file_to_insurance,v.visit_id,c.patient_copay "
            sSQL &= " from visits v, phys_exam_charges a,cpt_codes b, fee_profiles_cpt_amt c "
            sSQL &= " where v.patient_id = " & _PatientId.ToString & " and v.case_id = " & _CaseId.ToString
            ' The visit date must equal the payment date, compared as a yyyy-MM-dd text literal.
            sSQL &= " and v.visit_date = '" & dtpPaymentDt.Value.ToString("u").Substring(0, 10) & "' "
            sSQL &= " and v.visit_id = a.visit_id and a.cpt_code_id = b.cpt_code_id and a.cpt_code_id = c.cpt_code_id "
            sSQL &= " and c.fee_profile_id = " & _FeeProfileId.ToString
            sSQL &= " union all "
            sSQL &= "select 1, a.charge_id, a.cpt_code_id, b.cpt_code, b.alternate_code, b.description, a.item_count, icd_1, icd_2, icd_3, icd_4, a.provider_id, c.fee_amt, b.taxable, c.plan_fee, b.purchase_price, group_charge, b.type, b.file_to_insurance,v.visit_id,c.patient_copay "
            sSQL &= " from visits v, phys_exam_charges a,cpt_codes b, fee_profiles_cpt_amt c, fee_profiles d "
            sSQL &= " where v.patient_id = " & _PatientId.ToString & " and v.case_id = " & _CaseId.ToString
            sSQL &= " and v.visit_date = '" & dtpPaymentDt.Value.ToString("u").Substring(0, 10) & "' "
            sSQL &= " and v.visit_id = a.visit_id and a.cpt_code_id = b.cpt_code_id and a.cpt_code_id = c.cpt_code_id "
            sSQL &= " and c.fee_profile_id = d.fee_profile_id and d.default_fee_profile = 'Y' "
            sSQL &= " and a.charge_id not in (select a.charge_id "
            sSQL &= " from visits v, phys_exam_charges a,cpt_codes b, fee_profiles_cpt_amt c "
            sSQL &= " where v.patient_id = " & _PatientId.ToString & " and v.case_id = " & _CaseId.ToString
            sSQL &= " and v.visit_date = '" & dtpPaymentDt.Value.ToString("u").Substring(0, 10) & "' "
            sSQL &= " and v.visit_id = a.visit_id and a.cpt_code_id = b.cpt_code_id and a.cpt_code_id = c.cpt_code_id "
            sSQL &= " and c.fee_profile_id = " & _FeeProfileId.ToString & ")"
            sSQL &= " order by 2  "

        End If
        dr = ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        While dr.Read

            'if the group charges option is selected then loop through the detail codes
            'and add them
            If sNullToEmpty(dr("group_charge")) = "Y" Then


                ' A group charge is not added as a row itself. Its detail codes are added by
                ' LoadGroupChargesFromVisit with the charge's item count and its four ICD ids.
                LoadGroupChargesFromVisit(intNullToEmpty(dr("cpt_code_id")), sNullToEmpty(dr("item_count")), _
                                          intNullToEmpty(dr("icd_1")), intNullToEmpty(dr("icd_2")), _
                                          intNullToEmpty(dr("icd_3")), intNullToEmpty(dr("icd_4")))

            Else
                crRow = fgBilledCodes.Rows.Add

                lFeeInfo = Nothing
                lFeeInfo.ChargeType = sNullToEmpty(dr("type"))
                lFeeInfo.FileToInsurance = sNullToEmpty(dr("file_to_insurance"))
                lFeeInfo.PatientCopay = GetPatientCopay(intNullToEmpty(dr("cpt_code_id")), decNullToNegativeOne(dr("patient_copay")))

                ' The ChargeInfo is stored on the row so the charge type, insurance filing flag
                ' and patient copay travel with the grid row.
                fgBilledCodes.Rows(crRow.Index).UserData = lFeeInfo

                ' Columns 0–6 hold the code id, code, alternate code, description, count, fee and
                ' taxable flag. Columns 8–11 show the ICD codes, and their ids go in the named icd
                ' columns.
                crRow(0) = intNullToEmpty(dr("cpt_code_id"))
                crRow(1) = sNullToEmpty(dr("cpt_code"))
                crRow(2) = sNullToEmpty(dr("alternate_code"))
                crRow(3) = sNullToEmpty(dr("description"))
                crRow(4) = sNullToEmpty(dr("item_count"))
                crRow(6) = sNullToEmpty(dr("taxable"))
                crRow(5) = decNullToZero(dr("fee_amt"))
                crRow("colPurchasePrice") = decNullToZero(dr("purchase_price"))

                crRow(8) = GetICDCode(intNullToEmpty(dr("icd_1")))
                crRow(9) = GetICDCode(intNullToEmpty(dr("icd_2")))
                crRow(10) = GetICDCode(intNullToEmpty(dr("icd_3")))
                crRow(11) = GetICDCode(intNullToEmpty(dr("icd_4")))

                'set the icd_ids
                crRow("icd1_id") = intNullToEmpty(dr("icd_1"))
                crRow("icd2_id") = intNullToEmpty(dr("icd_2"))
                crRow("icd3_id") = intNullToEmpty(dr("icd_3"))
                crRow("icd4_id") = intNullToEmpty(dr("icd_4"))

                'to detect if this is a membership charge
                If UsingPlanFeeProfile Then
                    ' Under a plan, a tag of 0 means the charge was priced by the plan's own fee
                    ' profile, so it is marked as a plan charge.
                    If dr(0) = 0 Then ' is a plan charge
                        crRow("membership_plan") = "Y"
                        crRow("patient_membership_id") = patient_membership_id
                    End If

                End If

                ' A positive result zeroes the fee and tags the row with that id as its
                ' patient_membership_id.
                membershipId = ContainsCptCodeId(intNullToEmpty(dr("cpt_code_id")))
                'under this conditions the charge is a plan charge
                If membershipId > 0 Then

                    crRow(5) = 0.0R
                    crRow("membership_plan") = "Y"
                    crRow("patient_membership_id") = membershipId
                End If

            End If

            ' After the loop this holds the visit id of the last row read, including group-charge
            ' rows.
            _VisitId = intNullToEmpty(dr("visit_id"))


            bHasLoadedVisitCharges = True

        End While
        dr.Close()

        ' The message appears only when the query returned no rows at all and the ignore setting
        ' is off.
        If Not gIgnoreNoVisitMessage Then
            If bHasLoadedVisitCharges = False Then
                MessageBox.Show("No Visit charges have been found for this date of service.")
            End If
        End If
        ' Totals are recalculated after the grid has changed.
        CalculateTotals()
    End Sub

End Class
