' Loads linked group charges into the billed-codes grid, looks up ICD codes, payments, patient
' details and relationship memberships, and handles the form's copay, payment-removal, signature,
' fee-filter and diagnosis-pointing buttons. Every lookup builds its SQL by concatenation, runs it
' through dbHelper.ExecuteReader on gDBConnection1 or gDBConnection2, and closes the reader after
' its read loop. The methods share state through the form: the fgBilledCodes and fgPayments grids,
' the Charges list, _VisitId, and the membership fields that CheckForRelationshipPlan overwrites.
' Diagnosis pointing merges the grid's charges with the visit's exam charges into Charges, then
' opens a DXPointing window whose DiagnosisPointing event is handled by UpdateDiagnosisPointing.
Option Strict Off
Imports System.Text
Imports System.IO
Imports melralin.solutions
Imports System.Drawing.Printing
Imports System.Xml
Imports Vintasoft.Twain
Imports System.IO.Path
Imports melralin.solutions.globals
Imports melralin.solutions.swwindowcontrols
Imports melralin.solutions.swdbhelper
Imports C1.Win.C1FlexGrid

Partial Public Class PatientPayment
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    ''' <summary>
    ''' Adds one fgBilledCodes row for each code linked to CptCodeId. Every row gets the caller's
    ''' ItemCount and the same four diagnosis ids, both as codes and as raw ids.
    ''' </summary>
    Private Sub LoadGroupChargesFromVisit(ByVal CptCodeId As Integer, _
                                          ByVal ItemCount As String, _
                                            ByVal ICD1 As Integer, _
                                            ByVal ICD2 As Integer, _
                                            ByVal ICD3 As Integer, _
                                            ByVal ICD4 As Integer)
        Dim intCount As Integer = 1
        Dim NewRow As Row
        Dim ChargeInfo As ChargeInfo
        Dim drGroupCharges As SqlClient.SqlDataReader
        Dim intExisting As Integer
        Dim strSql As String
        Dim MembersipPlaceHolder As Decimal = 0D
        Dim decCopayee As Decimal = 0D
        Dim decPrimaryPrice As Decimal = 0D

        ' The literal in the first column tags each row's origin: 0 means priced under the current
        ' fee profile _FeeProfileId, and 1 means priced under the profile flagged
        ' default_fee_profile = 'Y'.
        strSql = "select 0, b.cpt_code_id, b.cpt_code, b.alternate_code, b.description, c.fee_amt, b.taxable, c.plan_fee, b.purchase_price, b.type, b.file_to_insurance,c.patient_copay "
        strSql += " from cpt_codes_linked a,cpt_codes b, fee_profiles_cpt_amt c "
        strSql += " where a.cpt_code_id = " & CptCodeId.ToString
        strSql += " and a.linked_cpt_code_id = b.cpt_code_id and b.cpt_code_id = c.cpt_code_id "
        strSql += " and c.fee_profile_id = " & _FeeProfileId.ToString

        strSql += " union all "

        strSql += "select 1, b.cpt_code_id, b.cpt_code, b.alternate_code, b.description, c.fee_amt, b.taxable, c.plan_fee, b.purchase_price, b.type, b.file_to_insurance,c.patient_copay "
        strSql += " from cpt_codes_linked a,cpt_codes b, fee_profiles_cpt_amt c, fee_profiles d "
        strSql += " where a.cpt_code_id = " & CptCodeId.ToString
        strSql += " and a.linked_cpt_code_id = b.cpt_code_id and b.cpt_code_id = c.cpt_code_id "
        strSql += " and c.fee_profile_id = d.fee_profile_id and d.default_fee_profile = 'Y' "
        ' The subquery compares the parent id a.cpt_code_id, which always equals CptCodeId. So the
        ' default-profile branch returns rows only when no linked code of this parent has a price
        ' in the current profile; it does not fill gaps code by code.
        strSql += " and a.cpt_code_id not in (select a.cpt_code_id "
        strSql += " from cpt_codes_linked a,cpt_codes b, fee_profiles_cpt_amt c "
        strSql += " where a.cpt_code_id = " & CptCodeId.ToString
        strSql += " and a.linked_cpt_code_id = b.cpt_code_id and b.cpt_code_id = c.cpt_code_id "
        strSql += " and c.fee_profile_id = " & _FeeProfileId.ToString & ")"

        ' Column 2 is cpt_code_id, so the rows from both branches are interleaved by code id.
        strSql += " order by 2  "

        drGroupCharges = dbHelper.ExecuteReader(gDBConnection2, CommandType.Text, strSql)

        While drGroupCharges.Read

            NewRow = fgBilledCodes.Rows.Add


            ChargeInfo = New ChargeInfo

            ChargeInfo.ChargeType = sNullToEmpty(drGroupCharges.Item("type"))
            ChargeInfo.FileToInsurance = sNullToEmpty(drGroupCharges.Item("file_to_insurance"))

            ' GetPatientCopay receives the code id and the stored patient_copay after conversion
            ' by decNullToNegativeOne.
            ChargeInfo.PatientCopay = GetPatientCopay(intNullToEmpty(drGroupCharges.Item("cpt_code_id")), decNullToNegativeOne(drGroupCharges.Item("patient_copay")))

            ' The ChargeInfo object travels with the grid row as its UserData, so later code can
            ' read the charge type, insurance flag and copay from the row.
            fgBilledCodes.Rows(NewRow.Index).UserData = ChargeInfo

            NewRow.Item(0) = intNullToEmpty(drGroupCharges.Item("cpt_code_id"))
            NewRow.Item(1) = sNullToEmpty(drGroupCharges.Item("cpt_code"))
            NewRow.Item(2) = sNullToEmpty(drGroupCharges.Item("alternate_code"))
            NewRow.Item(3) = sNullToEmpty(drGroupCharges.Item("description"))
            NewRow.Item(4) = ItemCount
            NewRow.Item(6) = sNullToEmpty(drGroupCharges.Item("taxable"))

            ' A null fee or purchase price becomes zero rather than leaving the cell empty.
            NewRow.Item(5) = decNullToZero(drGroupCharges.Item("fee_amt"))
            NewRow.Item("colPurchasePrice") = decNullToZero(drGroupCharges.Item("purchase_price"))
            ' Each non-zero diagnosis id costs one query per row. A group of three linked codes
            ' with four diagnoses therefore runs twelve lookups.
            NewRow.Item(8) = GetICDCode(ICD1)
            NewRow.Item(9) = GetICDCode(ICD2)
            NewRow.Item(10) = GetICDCode(ICD3)
            NewRow.Item(11) = GetICDCode(ICD4)
            NewRow.Item("icd1_id") = ICD1
            NewRow.Item("icd2_id") = ICD2
            NewRow.Item("icd3_id") = ICD3
            NewRow.Item("icd4_id") = ICD4

            ' Only rows from the current-profile branch (tag 0) are marked as membership charges,
            ' and only when the plan fee profile is in use.
            If UsingPlanFeeProfile Then

                If drGroupCharges.Item(0) = 0 Then

                    NewRow("membership_plan") = "Y"

                    NewRow("patient_membership_id") = patient_membership_id

                End If

            End If

            intExisting = 0

            ' A positive result from ContainsCptCodeId marks the row as a membership charge and
            ' replaces any patient_membership_id set just above.
            intExisting = ContainsCptCodeId(intNullToEmpty(drGroupCharges.Item("cpt_code_id")))

            If intExisting > 0 Then

                NewRow("membership_plan") = "Y"

                NewRow("patient_membership_id") = intExisting

            End If

        End While

        drGroupCharges.Close()


    End Sub
    ''' <summary>
    ''' Only the first matching payment is read. If the appointment has no payment, PaymentId keeps
    ''' whatever value the caller passed in.
    ''' </summary>
    Private Sub CheckExistsPaymentForAppointment(ByVal AppointmentId As Integer, ByRef PaymentId As Integer)
        Dim drPayment As SqlClient.SqlDataReader
        Dim strSql As String


        strSql = "select payment_id from patient_payment where appointment_id = " & AppointmentId.ToString

        drPayment = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)

        If drPayment.Read Then

            PaymentId = intNullToEmpty(drPayment.Item("payment_id"))

        End If

        drPayment.Close()


    End Sub
    ''' <summary>
    ''' Returns the diagnosis code text for an id. An id of 0 returns an empty string without a
    ''' query, as does an id with no matching row.
    ''' </summary>
    Private Function GetICDCode(ByVal DiagnosticId As Integer) As String
        Dim retVal As String = ""
        Dim drCode As SqlClient.SqlDataReader
        Dim strSql As String


        If DiagnosticId = 0 Then

            Return ""

        End If

        strSql = "select code, description from diagnostic_codes where diagnostic_id = " & DiagnosticId.ToString

        drCode = dbHelper.ExecuteReader(gDBConnection2, CommandType.Text, strSql)

        If drCode.Read Then

            retVal = sNullToEmpty(drCode.Item("code"))

        End If

        drCode.Close()

        Return retVal

    End Function

    Private Sub pbCopay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCopay.Click
        ' Fills the last payments row only when its first cell is empty, so repeated clicks do not
        ' overwrite an existing payment. The "Copay" UserData tag and cell style mark the row as a
        ' copay.
        If fgPayments(fgPayments.Rows.Count - 1, 0) = Nothing Then
            fgPayments(fgPayments.Rows.Count - 1, 0) = ""
            fgPayments(fgPayments.Rows.Count - 1, 1) = _InsurCopay
            fgPayments.Rows(fgPayments.Rows.Count - 1).UserData = "Copay"
            fgPayments.SetCellStyle(fgPayments.Rows.Count - 1, 1, fgPayments.Styles("Copay"))
        End If
        CalculateTotals()
    End Sub

    Private Sub PatientPayment_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only for an unfinished new transaction. Answering Yes voids the card
        ' and lets the form close; No cancels the close.
        If TransactionComplete = False And oldpayment = False Then
            If System.Windows.Forms.MessageBox.Show("This transaction is not completed. Closing this window will void all current transactions.", "Void Transaction", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
                VoidCard()
            Else
                e.Cancel = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Void 
    ''' </summary>
    Private Sub [void]()
        ' The card is voided before the rows are cleared.
        VoidCard()
        ClearRows()
    End Sub

    ''' <summary>
    ''' Adjust Payment 
    ''' </summary>
    Private Sub AdjustPayment()
        ' Totals are recalculated once before the rows are locked and again after _AmountApproved
        ' is cleared, so the final totals no longer include the approved amount.
        CalculateTotals()
        LockRows()
        _AmountApproved = Nothing
        CalculateTotals()
    End Sub

    ''' <summary>
    ''' Alternate Payment
    ''' </summary>
    Private Sub AlternatePayment()
        LockRows()
    End Sub

    ''' <summary>
    ''' Force Transaction
    ''' </summary>
    Private Sub ForceTransaction()
        Force = True
    End Sub

    ''' <summary>
    ''' Get Current Balance
    ''' </summary>
    Public Shared Function GetBalance(ByVal result As String) As String
        ' Returns the text of the first BALANCE element in the response XML. Malformed or missing
        ' content makes the empty Catch return an empty string.
        Dim responseString As String = ""
        Try
            Dim reader As XmlReader = XmlReader.Create(New StringReader(result))
            Dim sb As StringBuilder = New StringBuilder()
            reader.ReadToFollowing("BALANCE")
            ' AppendLine adds a line break after the value, and the Replace below strips it back
            ' out.
            sb.AppendLine(reader.ReadElementContentAsString())
            responseString = sb.ToString()
            responseString = Replace(responseString, vbCrLf, "")
            reader = XmlReader.Create(New StringReader(result))
        Catch
        End Try
        Return responseString
    End Function
    Private Sub pbPostSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPostSign.Click
        Dim frmPostSign As PatientProcedureSignatures
        ' The billed-codes grid itself is passed to the signature window along with the patient
        ' and visit ids.
        frmPostSign = New PatientProcedureSignatures(_PatientId, _VisitId, txtPatientName.Text, Me.Name, fgBilledCodes)
        CenterWindowInTab(frmPostSign)
        frmPostSign.Show()
    End Sub

    ''' <summary>
    ''' Finds active memberships held by relatives of this patient that extend to relationships, are
    ''' not tied to a single code, and still have visits left or are unlimited.
    ''' </summary>
    Private Sub CheckForRelationshipPlan()
        Dim drAvailablePackages As SqlClient.SqlDataReader
        Dim strSql As String
        Dim NewRow As Row
        strSql = "SELECT " & _
                 "last_payment_dt,next_payment_dt,start_dt,visits_left,patient_membership_id , m.visits_allowed, m.fee_profile_id, m.plan_fee " & _
                "FROM patient_relationships pr , patient_membership pm, membership m " & _
                "WHERE(pr.relative_patient_id = " & _PatientId.ToString & ") AND " & _
                      "pr.patient_id = pm.patient_id AND " & _
                      "pm.membership_id = m.membership_id AND " & _
                      "pm.include_relationships = 'Y' and " & _
                      "m.cpt_code_id is null AND " & _
                      "pm.status = 'Active' and " & _
                      "(visits_left > 0 or pm.visits_allowed = 0)"

        drAvailablePackages = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)
        ' Each returned row overwrites the same form fields, so when several memberships match,
        ' the last one read determines the plan values and patient_membership_id.
        While drAvailablePackages.Read
            ' A row is added to fgAvailable for each membership, but this loop sets none of its
            ' cells.
            NewRow = fgAvailable.Rows.Add
            last_payment = dtNullToEmpty(drAvailablePackages.Item("last_payment_dt"))
            next_payment = dtNullToEmpty(drAvailablePackages.Item("next_payment_dt"))
            start_date = dtNullToEmpty(drAvailablePackages.Item("start_dt"))
            visits_allowed = intNullToEmpty(drAvailablePackages.Item("visits_allowed"))
            plan_fee_profile_id = intNullToEmpty(drAvailablePackages.Item("fee_profile_id"))
            plan_fee = decNullToZero(drAvailablePackages.Item("plan_fee"))
            visits_left = intNullToEmpty(drAvailablePackages.Item("visits_left"))
            ' A visits_allowed of 0 is treated as unlimited, and visits_left is set to a large
            ' sentinel value so remaining-visit checks pass.
            If visits_allowed = 0 Then visits_left = 999999
            patient_membership_id = intNullToEmpty(drAvailablePackages.Item("patient_membership_id"))
            usingMembership = True
        End While
        drAvailablePackages.Close()
    End Sub

    Private Sub pbRemovePayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRemovePayment.Click
        Dim CurrentBalance As Decimal

        ' Row 0 is the header, so a data row must be selected.
        If fgPayments.Row > 0 Then
            ' When only one data row remains, its cells are cleared instead of removing the row,
            ' which keeps a blank entry row in the grid.
            If fgPayments.Rows.Count = 2 Then
                fgPayments.Item(1, 1) = ""
                fgPayments.Item(1, 0) = ""
                fgPayments.Item(1, "checknumber") = ""
            Else
                fgPayments.RemoveItem(fgPayments.Row)
            End If

            CalculateTotals()

            ' The credit is recalculated only when no prepaid credit row remains, and the label is
            ' updated only for a positive balance; otherwise it keeps its previous text.
            If IsPrepaidRowsExists() = False Then
                Call CalculateCurrentBalance(_PatientId, CurrentBalance)
                If CurrentBalance > 0 Then
                    lblCurrentBalance.Text = "Credit: " & CurrentBalance.ToString("c")
                End If
            End If
        Else
            MessageBox.Show("Please select a payment to be removed before proceeding.")
        End If
    End Sub

    Private Function IsPrepaidRowsExists() As Boolean
        Dim result As Boolean = False

        ' The scan includes the header row and stops at the first row whose first cell reads
        ' "Prepaid Credit".
        For Each row As Row In fgPayments.Rows
            If row(0) = "Prepaid Credit" Then
                result = True
                Exit For
            End If
        Next

        Return result
    End Function

    Private Sub rbOther_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOther.CheckedChanged
        ' CheckedChanged fires on both the radio button that becomes checked and the one that
        ' becomes unchecked, so switching the option can run LoadFees twice.
        LoadFees()
    End Sub

    Private Sub rbCredits_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCredits.CheckedChanged
        LoadFees()
    End Sub
    Private Sub rbAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAll.CheckedChanged
        LoadFees()
    End Sub

    Private Sub GetPatientInfo()
        Dim drPatient As SqlClient.SqlDataReader
        Dim strSql As String

        strSql = "SELECT email_address, first_name, last_name FROM patient " & _
            "where patient_id = " & _PatientId.ToString

        drPatient = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)

        If drPatient.Read Then
            _email_address = sNullToEmpty(drPatient("email_address"))
            ' The patient name is stored as "Last, First".
            _patientName = sNullToEmpty(drPatient("last_name")) & ", " & sNullToEmpty(drPatient("first_name"))
        End If

        drPatient.Close()
    End Sub

    Private Sub btnDXPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDXPoint.Click
        Dim ChargeInfo As New ArrayList
        Dim strSql As String = ""
        Dim drInfo As SqlClient.SqlDataReader
        Dim visit_id As Integer
        Dim exam_diag_count As Integer
        Dim x As Integer
        Dim dtService As Date
        Dim CptCode As structChargeDiagPointing
        Dim CptCode2 As structChargeDiagPointing
        Dim y As Integer
        Dim blnFound As Boolean
        Dim ChargesSortOrder As String = ""
        Dim frmDXPoint As DXPointing

        dtService = dtpPaymentDt.Value
        ' The visit is matched on patient, case and date of service. The "u" format starts with
        ' yyyy-MM-dd, so its first ten characters are the date alone.
        strSql = "select visit_id from visits where patient_id = " & _PatientId.ToString & " and case_id = " & _CaseId.ToString

        strSql += " and visit_date = '" & dtService.ToString("u").Substring(0, 10) & "'"

        drInfo = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)

        If drInfo.Read Then
            visit_id = intNullToEmpty(drInfo.Item(0))
        End If
        drInfo.Close()

        ' When no visit row is found, visit_id stays at its default of 0 and pointing stops here.
        If visit_id <= 0 Then
            MessageBox.Show("A visit has not been created for this transaction date.  Diagnosis pointing cannot be done until a visit has been created for this date.", "DX Pointing", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' _VisitId is updated before the diagnosis count check, so it changes even if pointing
        ' stops at the next step.
        _VisitId = visit_id

        strSql = "select count(*) from phys_exam_diagnosis where visit_id = " & visit_id.ToString

        drInfo = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)

        If drInfo.Read Then
            exam_diag_count = intNullToEmpty(drInfo.Item(0))
        End If
        drInfo.Close()

        If exam_diag_count = 0 Then
            MessageBox.Show("No diagnosis has been entered for this date of service.  Diagnosis pointing cannot be done until diagnosis are entered.", "DX Pointing", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Charges is rebuilt on every click from the billed grid and the visit's exam charges.
        Charges.Clear()

        For Each BilledRow As C1.Win.C1FlexGrid.Row In fgBilledCodes.Rows
            ' Skips the header row and rows with no code id.
            If BilledRow.Index > 0 And BilledRow.Item(0) <> Nothing Then
                CptCode = New structChargeDiagPointing
                CptCode.CptCodeId = BilledRow.Item(0)
                CptCode.Code = BilledRow.Item(1)
                CptCode.AltCode = BilledRow.Item(2)
                CptCode.Description = BilledRow.Item(3)
                CptCode.ItemCount = BilledRow.Item(4)
                If BilledRow.Item("icd1_id") <> Nothing Then CptCode.ICD1 = BilledRow.Item("icd1_id")
                ' ICD2 to ICD4 are used directly as conditions, so a zero id leaves the field at
                ' its default.
                If BilledRow.Item("icd2_id") Then CptCode.ICD2 = BilledRow.Item("icd2_id")
                If BilledRow.Item("icd3_id") Then CptCode.ICD3 = BilledRow.Item("icd3_id")
                If BilledRow.Item("icd4_id") Then CptCode.ICD4 = BilledRow.Item("icd4_id")
                ' A non-empty icdresolved value marks the charge as already resolved, which keeps
                ' its grid ICD ids. An empty or missing value flags the charge as not found on the
                ' visit charges until a match below clears that flag.
                If BilledRow.Item("icdresolved") <> Nothing Then
                    If BilledRow.Item("icdresolved") <> "" Then
                        CptCode.ResolvedOnce = True
                    Else
                        CptCode.NotFoundOnVisitCharges = True
                    End If
                Else
                    CptCode.NotFoundOnVisitCharges = True
                End If

                Charges.Add(CptCode)
            End If
        Next

        strSql = "select charges_sort_order from system_settings "
        drInfo = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)
        If drInfo.Read Then
            ChargesSortOrder = sNullToEmpty(drInfo.Item("charges_sort_order"))
        End If
        drInfo.Close()

        strSql = "select a.cpt_code_id, b.cpt_code, b.alternate_code, b.description, a.item_count, icd_1, icd_2, icd_3, icd_4, " & _
                 "provider_id, group_charge  from phys_exam_charges a,cpt_codes b " & _
            " where visit_id = " & visit_id.ToString & " and a.cpt_code_id = b.cpt_code_id "
        ' The "Key" setting orders exam charges by charge_id, which is their entry order; any
        ' other value orders them by cpt_code.
        If ChargesSortOrder = "Key" Then
            strSql += " order by charge_id "
        Else
            strSql += " order by 2 "
        End If
        drInfo = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)
        While drInfo.Read
            CptCode = New structChargeDiagPointing
            CptCode.CptCodeId = intNullToEmpty(drInfo.Item("cpt_code_id"))
            CptCode.Code = sNullToEmpty(drInfo.Item("cpt_code"))
            CptCode.AltCode = sNullToEmpty(drInfo.Item("alternate_code"))
            CptCode.Description = sNullToEmpty(drInfo.Item("description"))
            CptCode.ItemCount = sNullToEmpty(drInfo.Item("item_count"))
            CptCode.ICD1 = intNullToEmpty(drInfo.Item("icd_1"))
            CptCode.ICD2 = intNullToEmpty(drInfo.Item("icd_2"))
            CptCode.ICD3 = intNullToEmpty(drInfo.Item("icd_3"))
            CptCode.ICD4 = intNullToEmpty(drInfo.Item("icd_4"))

            ChargeInfo.Add(CptCode)
        End While
        drInfo.Close()

        ' Unresolved grid charges take their ICD ids from the visit charge with the same code id.
        ' The inner loop does not stop at the first match, so when duplicates exist the last one
        ' wins. Because the structure is a value type, the copy must be written back into Charges.
        For x = 0 To Charges.Count - 1
            y = 0
            CptCode = CType(Charges(x), structChargeDiagPointing)
            If CptCode.ResolvedOnce = False Then
                Do While y < ChargeInfo.Count
                    CptCode2 = CType(ChargeInfo(y), structChargeDiagPointing)
                    If CptCode.CptCodeId = CptCode2.CptCodeId Then
                        CptCode.NotFoundOnVisitCharges = False
                        CptCode.ICD1 = CptCode2.ICD1
                        CptCode.ICD2 = CptCode2.ICD2
                        CptCode.ICD3 = CptCode2.ICD3
                        CptCode.ICD4 = CptCode2.ICD4
                        Charges(x) = CptCode
                    End If
                    y += 1
                Loop
            End If

        Next

        x = 0
        y = 0
        ' Visit charges missing from the grid are appended and flagged as not found on the charge
        ' screen. Charges grows during the loop, so a code repeated in the visit charges is
        ' appended only once: with visit charges A, A and none in the grid, the first A is
        ' appended and the second A then matches it.
        Do While x < ChargeInfo.Count
            y = 0
            blnFound = False
            CptCode = CType(ChargeInfo(x), structChargeDiagPointing)
            Do While y < Charges.Count
                CptCode2 = CType(Charges(y), structChargeDiagPointing)
                If CptCode.CptCodeId = CptCode2.CptCodeId Then
                    blnFound = True
                End If
                y += 1
            Loop
            If blnFound = False Then
                CptCode.NotFoundOnChargeScreen = True
                Charges.Add(CptCode)
            End If
            x += 1
        Loop

        ' The pointing window receives the merged Charges list, and its DiagnosisPointing event is
        ' routed to UpdateDiagnosisPointing.
        frmDXPoint = New DXPointing(1, visit_id, dtService, Charges)
        AddHandler frmDXPoint.DiagnosisPointing, AddressOf UpdateDiagnosisPointing
        CenterWindowInTab(frmDXPoint)
        frmDXPoint.Show()

    End Sub

End Class
