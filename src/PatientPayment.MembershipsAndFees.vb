' Handles the membership and fee side of a patient payment form: applying payments to membership
' bills, keeping visit counts, and filling the available-charges grid. Payments are applied bill
' by bill, and each fully paid bill produces the next one. Standard-plan fields (visits_left,
' visits_allowed, membership_bonus, patient_membership_id, plan_fee_profile_id, plan_fee) are read
' by GetPlanInformation or GetPatientMembershipPlanVisitsLeft and written back by
' UpdateVisitsLeft. CPT-specific memberships live in aPatientNonStandardMemberships, change in
' memory and are saved in one batch for the ids queued in aNonStandardMembershipToUpdate. LoadFees
' reads the plan fields, so they must be loaded first for plan pricing and flags to apply.
Imports System.Data.SqlClient
Imports Melralin.Solutions.Globals.swglobals
Imports Melralin.Solutions.swdbhelper

Partial Public Class PatientPayment : Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    ''' <summary>
    ''' Applies the amount in txtPayment1 to the patient's membership bills, starting with
    ''' patientMembershipBillId. Example: with a payment of 150 and a bill due 100 with nothing
    ''' paid, the bill is marked Paid with 100 applied and the next bill is generated. The remaining
    ''' 50 then goes to that new bill; if it is due 80, its amt_paid rises by 50 and the loop ends
    ''' because the remainder drops to -30.
    ''' </summary>
    Private Sub UpdateAndGenerateMembershipNextBill()

        Dim sSQL As String = ""
        Dim dblMembershipBalance As Decimal
        Dim dblTotalPayment As Decimal
        Dim dblTotalAmtDueNext As Decimal
        Dim blnPaid As Boolean
        Dim membershipBillId As Integer
        dblTotalPayment = CType(txtPayment1.Value, Decimal)
        membershipBillId = patientMembershipBillId
        Dim bCreateZeroNextBill As Boolean
        If txtPayment1.Value = 0 And txtTotalDue.Value = 0 Then
            bCreateZeroNextBill = True
        End If
        ' Runs at least once when payment and total due are both zero, so a zero-balance bill is
        ' still marked Paid (0 >= 0) and the next bill is created. After that the loop only
        ' continues while payment remains and the last bill read had a positive balance.
        While dblTotalPayment > 0 Or bCreateZeroNextBill
            sSQL = "select amt_due, amt_due_next, amt_paid from patient_membership_bill WHERE patient_membership_id = " & patientMembershipId.ToString & " and patient_membership_bill_id = " & membershipBillId.ToString & " "
            Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
            ' If no bill row matches, the balance keeps its value from the previous pass, which is
            ' zero on the first pass.
            If dr.Read Then
                ' The balance is what is still owed on this bill, with null amounts read as zero,
                ' so a partly paid bill only needs the rest.
                dblMembershipBalance = decNullToZero(dr("amt_due")) - decNullToZero(dr("amt_paid"))
                dblTotalAmtDueNext = decNullToZero(dr("amt_due_next"))
            End If
            dr.Close()
            blnPaid = False
            ' A payment equal to the balance counts as full payment, and only the balance is added
            ' to amt_paid so any surplus carries on to the next bill.
            If dblTotalPayment >= dblMembershipBalance Then
                blnPaid = True  'the membership is paid do we need to create the next membership bill
                sSQL = "UPDATE patient_membership_bill SET status = 'Paid', amt_paid = isnull(amt_paid,0) + " & dblMembershipBalance.ToString & " WHERE patient_membership_id = " & patientMembershipId.ToString & " and patient_membership_bill_id = " & membershipBillId.ToString & " "
            Else
                sSQL = "UPDATE patient_membership_bill SET amt_paid = isnull(amt_paid,0) + " & dblTotalPayment.ToString & " WHERE patient_membership_id = " & patientMembershipId.ToString & " and patient_membership_bill_id = " & membershipBillId.ToString & " "
            End If
            ' The bill update and the flag on the payment record go to the server as one batch.
            sSQL &= " Update patient_payment set membership_payment='Y' WHERE payment_id= " & _PaymentId.ToString
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

            If blnPaid Then
                ' The id returned here becomes the bill read on the next pass of the loop.
                membershipBillId = GenerateNextMembershipBill(_PatientId, patientMembershipId, patientMembershipBillId)
            End If
            ' In the partial-payment branch this goes negative, which ends the loop.
            dblTotalPayment = dblTotalPayment - dblMembershipBalance
            bCreateZeroNextBill = False
            ' A bill with zero or negative balance leaves the remaining payment the same or
            ' larger, so without this exit the loop could repeat indefinitely.
            If dblMembershipBalance <= 0 Then Exit While
        End While

    End Sub
    ''' <summary>
    ''' The database does the subtraction, so the change is applied to the stored quantity rather
    ''' than to a value read earlier.
    ''' </summary>
    Private Sub DecreaseItemQty(ByVal cptCodeId As Integer, ByVal units As Integer)
        Dim sSQL As String = "UPDATE cpt_codes SET quantity = quantity - " & units.ToString & " WHERE CPT_code_id = " & cptCodeId.ToString
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)
    End Sub
    ''' <summary>
    ''' Mirrors DecreaseItemQty on the second shared connection, adding the units back to the stored
    ''' quantity.
    ''' </summary>
    Private Sub IncreaseItemQty(ByVal cptCodeId As Integer, ByVal units As Integer)
        Dim sSQL As String = "UPDATE cpt_codes SET quantity = quantity + " & units.ToString & " WHERE CPT_code_id = " & cptCodeId.ToString
        dbHelper.ExecuteNonQuery(gDBConnection2, CommandType.Text, sSQL)
    End Sub
    ''' <summary>
    ''' Recomputes the standard plan's visits_left field from the values loaded earlier and saves it
    ''' to the active patient_membership row. A membership payment refills visits, while a visit
    ''' charged against the plan uses one up.
    ''' </summary>
    Private Sub UpdateVisitsLeft()
        Dim sSQL As String = ""
        If CType(MembershipPayment, Boolean) Then
            'The visits left should not change if you edit the charge. However, if visits left is negative do reset it.
            If Not _EditingTransation Then
                ' Example with 10 allowed and a bonus of 2: with 'Y' and 3 left, the count stays
                ' 3; a recurring plan resets it to 12; otherwise 3 becomes 15. With 'Y' and -1
                ' left, the count falls through to the reset branches.
                If DoNotResetVisitsLeft = "Y" And visits_left >= 0 Then
                    visits_left = visits_left
                ElseIf MembershipRecurring Then
                    visits_left = visits_allowed + membership_bonus
                Else
                    visits_left = visits_left + visits_allowed + membership_bonus
                End If
            End If
        ElseIf usingMembership Then
            ' Each call consumes exactly one visit, and the count is clamped so it never goes
            ' below zero.
            visits_left = visits_left - 1
            If visits_left < 0 Then
                visits_left = 0
            End If
        End If
        ' The row is written even when neither branch changed the count, and only an Active
        ' membership is affected.
        sSQL = "UPDATE " &
            "patient_membership " &
            "SET visits_left = " & visits_left.ToString & " " &
            "WHERE status = 'Active' " &
            "AND patient_membership_id = " & patient_membership_id.ToString
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)
    End Sub
    ''' <summary>
    ''' Saves new visit counts for each CPT-specific membership queued in
    ''' aNonStandardMembershipToUpdate, using the first matching in-memory entry. Example: with 5
    ''' left and count-by-units set, saving 3 units leaves 2, and saving 0 units falls back to one
    ''' visit, leaving 4. A queued id that appears twice writes the same value twice, because
    ''' VisitsLeft in memory is not changed here.
    ''' </summary>
    Private Sub UpdateNonStandardMembershipVisitsLeft()
        Dim sSQL As String = ""
        Dim iVisitsLeft As Integer
        Dim m As MembershipInfo
        For Each iPatientMembershipId As Integer In aNonStandardMembershipToUpdate
            For Each m In aPatientNonStandardMemberships
                If m.PatientMembershipId = iPatientMembershipId Then
                    iVisitsLeft = m.VisitsLeft - 1
                    If m.CountByUnits And m.UnitsBeingSaved > 0 Then
                        iVisitsLeft = m.VisitsLeft - m.UnitsBeingSaved
                    End If
                    If iVisitsLeft < 0 Then
                        iVisitsLeft = 0
                    End If
                    sSQL &= "UPDATE patient_membership " & _
                            "SET visits_left = " & iVisitsLeft.ToString & " " & _
                            "WHERE status = 'Active' " & _
                            "AND patient_membership_id = " & iPatientMembershipId.ToString & "; "
                    Exit For
                End If
            Next
        Next
        ' The database is only called when at least one queued id matched a loaded membership.
        If sSQL <> "" Then
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)
        End If
    End Sub
    ''' <summary>
    ''' Gives a visit back in memory to every loaded entry with the given id. The database changes
    ''' only when UpdateNonStandardMembershipVisitsLeft later subtracts from this raised count.
    ''' </summary>
    Private Sub ReverseNonStandardMembershipVisitsLeft(ByVal targetPatientMembershipId As Integer)
        Dim iCtr As Integer
        Dim m As MembershipInfo
        m = New MembershipInfo
        For iCtr = 0 To aPatientNonStandardMemberships.Count - 1
            m = aPatientNonStandardMemberships.Item(iCtr)
            If m.PatientMembershipId = targetPatientMembershipId Then
                m.VisitsLeft += 1
                ' The item is stored back into the list so the increment persists even if
                ' MembershipInfo is a value type.
                aPatientNonStandardMemberships.Item(iCtr) = m
            End If
        Next
    End Sub
    ''' <summary>
    ''' Refills fgAvailable with active charge codes priced in the current fee profile. Codes that
    ''' only the default fee profile prices are added after them, optionally limited to the selected
    ''' category and charge type. Column 0 of each select tags the source: 0 for the current profile
    ''' and 1 for the default-profile fallback.
    ''' </summary>
    Private Sub LoadFees()
        ' When no fee profile is set and the plan supplies one, the plan's profile is used. This
        ' happens before the bLoading exit, so the profile is chosen even during form load.
        If (_FeeProfileId = 0) Or (_FeeProfileId = Nothing) Then
            If UsingPlanFeeProfile Then
                _FeeProfileId = plan_fee_profile_id
            End If
        End If
        If bLoading Then Exit Sub
        Dim r As C1.Win.C1FlexGrid.Row

        Dim m As ChargeInfo
        If gEnableCptCodeColSearch Then
            Me.fgAvailable.SuspendLayout()
            Me.fgAvailable.BeginUpdate()
        End If

        ' Removes every row except row 0, the header row.
        fgAvailable.Rows.RemoveRange(1, fgAvailable.Rows.Count - 1)
        Dim sSQL As String
        If cmbCategories.Text <> "" Then
            sSQL = "select 0,a.cpt_code_id, cpt_code, alternate_code, description, fee_amt, a.taxable, b.plan_fee, a.purchase_price, group_charge, a.type, a.file_to_insurance, b.patient_copay,c.sequence_no, billing_units  "
            sSQL &= " from cpt_codes a, fee_profiles_cpt_amt b , categories_mapping c "
            sSQL &= " where a.status = 'Active' and a.cpt_code_id = b.cpt_code_id and b.fee_profile_id = " & _FeeProfileId.ToString
            sSQL &= " and c.mapped_id = a.cpt_code_id and c.cat_type = 'CPT' and c.category_id = " & CategoryId.Item(cmbCategories.SelectedIndex).ToString
            If rbBilling.Checked Then
                sSQL &= " and a.type = 'Billing' "
            ElseIf rbCredits.Checked Then
                sSQL &= " and a.type = 'Credit' "
            ElseIf rbOther.Checked Then
                sSQL &= " and a.type = 'Other' "
            End If
            FilterColSearch(sSQL)

            sSQL &= " union all "

            sSQL &= "select 1,a.cpt_code_id, cpt_code, alternate_code, a.description, fee_amt, a.taxable, b.plan_fee, a.purchase_price, group_charge, a.type, a.file_to_insurance, b.patient_copay,c.sequence_no, billing_units  "
            sSQL &= " from cpt_codes a, fee_profiles_cpt_amt b , categories_mapping c, fee_profiles d "
            sSQL &= " where a.status = 'Active' and a.cpt_code_id = b.cpt_code_id "
            sSQL &= " and c.mapped_id = a.cpt_code_id and c.cat_type = 'CPT' and c.category_id = " & CategoryId.Item(cmbCategories.SelectedIndex).ToString
            sSQL &= " and b.fee_profile_id = d.fee_profile_id and default_fee_profile = 'Y' "
            ' The not-in subquery keeps the fallback rows to codes that the current profile does
            ' not price in this category, so no code appears twice.
            sSQL &= " and a.cpt_code_id not in (select a.cpt_code_id "
            sSQL &= " from cpt_codes a, fee_profiles_cpt_amt b , categories_mapping c "
            sSQL &= " where a.status = 'Active' and a.cpt_code_id = b.cpt_code_id and b.fee_profile_id = " & _FeeProfileId.ToString
            sSQL &= " and c.mapped_id = a.cpt_code_id and c.cat_type = 'CPT' and c.category_id = " & CategoryId.Item(cmbCategories.SelectedIndex).ToString & ")"
            If rbBilling.Checked Then
                sSQL &= " and a.type = 'Billing' "
            ElseIf rbCredits.Checked Then
                sSQL &= " and a.type = 'Credit' "
            ElseIf rbOther.Checked Then
                sSQL &= " and a.type = 'Other' "
            End If
            FilterColSearch(sSQL)
        Else
            sSQL = "select 0, a.cpt_code_id, cpt_code, alternate_code, description, fee_amt, a.taxable, b.plan_fee, a.purchase_price, group_charge, a.type, a.file_to_insurance, b.patient_copay, billing_units  "
            sSQL &= " from cpt_codes a, fee_profiles_cpt_amt b "
            sSQL &= " where a.status = 'Active' and a.cpt_code_id = b.cpt_code_id and b.fee_profile_id = " & _FeeProfileId.ToString
            If rbBilling.Checked Then
                sSQL &= " and a.type = 'Billing' "
            ElseIf rbCredits.Checked Then
                sSQL &= " and a.type = 'Credit' "
            ElseIf rbOther.Checked Then
                sSQL &= " and a.type = 'Other' "
            End If
            FilterColSearch(sSQL)

            sSQL &= " union all "

            sSQL &= "select 1, a.cpt_code_id, cpt_code, alternate_code, a.description, fee_amt, a.taxable, b.plan_fee, a.purchase_price, group_charge, a.type, a.file_to_insurance, b.patient_copay, billing_units "
            sSQL &= " from cpt_codes a, fee_profiles_cpt_amt b, fee_profiles c "
            sSQL &= " where a.status = 'Active' and a.cpt_code_id = b.cpt_code_id and b.fee_profile_id = c.fee_profile_id and default_fee_profile = 'Y' "
            sSQL &= " and a.cpt_code_id not in (select a.cpt_code_id "
            sSQL &= " from cpt_codes a, fee_profiles_cpt_amt b "
            sSQL &= " where a.status = 'Active' and a.cpt_code_id = b.cpt_code_id and b.fee_profile_id = " & _FeeProfileId.ToString & ") "
            FilterColSearch(sSQL)
        End If
        If rbBilling.Checked Then
            sSQL &= " and a.type = 'Billing' "
        ElseIf rbCredits.Checked Then
            sSQL &= " and a.type = 'Credit' "
        ElseIf rbOther.Checked Then
            sSQL &= " and a.type = 'Other' "
        End If
        ' With a category, current-profile rows sort before fallback rows and then by category
        ' sequence. Without one, column 3 of the select is cpt_code, so rows sort by code.
        If cmbCategories.Text <> "" Then
            sSQL = sSQL & " order by 1,c.sequence_no"
        Else
            sSQL = sSQL & " order by 3"
        End If
        Dim dr As SqlDataReader
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        Dim iMembershipId As Integer
        While dr.Read
            r = fgAvailable.Rows.Add
            m = New ChargeInfo
            m.ChargeType = sNullToEmpty(dr("type"))
            m.FileToInsurance = sNullToEmpty(dr("file_to_insurance"))
            m.GroupCharge = sNullToEmpty(dr("group_charge"))
            m.PatientCopay = GetPatientCopay(intNullToEmpty(dr("cpt_code_id")), decNullToNegativeOne(dr("patient_copay")))
            m.BillingUnits = sNullToEmpty(dr("billing_units"))
            fgAvailable.Rows(r.Index).UserData = m
            fgAvailable.Item(r.Index, 0) = intNullToEmpty(dr("cpt_code_id"))
            fgAvailable.Item(r.Index, 1) = sNullToEmpty(dr("cpt_code"))
            fgAvailable.Item(r.Index, 2) = sNullToEmpty(dr("alternate_code"))
            fgAvailable.Item(r.Index, 3) = sNullToEmpty(dr("description"))
            fgAvailable.Item(r.Index, 4) = decNullToZero(dr("fee_amt"))
            fgAvailable.Item(r.Index, 5) = sNullToEmpty(dr("taxable"))
            fgAvailable.Item(r.Index, 6) = decNullToZero(dr("plan_fee"))
            fgAvailable.Item(r.Index, 7) = decNullToZero(dr("purchase_price"))
            ' When the plan itself has no fee, the displayed fee in column 4 is replaced by the
            ' profile's plan_fee if one exists; ordinal 7 in the select is b.plan_fee.
            If UsingPlanFeeProfile Then
                If plan_fee = 0 Then
                    If Not dr.IsDBNull(7) Then
                        fgAvailable.Item(r.Index, 4) = decNullToZero(dr("plan_fee"))
                    End If
                End If
            End If
            If UsingPlanFeeProfile Then
                ' Only rows priced by the current profile (tag 0) are flagged as covered by the
                ' plan.
                If dr.Item(0) = 0 Then
                    fgAvailable.Item(r.Index, "membership_plan") = "Y"
                    fgAvailable.Item(r.Index, "patient_membership_id") = patient_membership_id
                End If
            End If
            ' A code covered by a CPT-specific membership is shown free and carries that
            ' membership's id, replacing any id set by the plan.
            iMembershipId = ContainsCptCodeId(intNullToEmpty(dr("cpt_code_id")))
            If iMembershipId > 0 Then
                fgAvailable.Item(r.Index, 4) = 0.0
                fgAvailable.Item(r.Index, "patient_membership_id") = iMembershipId
            End If
        End While
        dr.Close()
        If gEnableCptCodeColSearch Then
            fgAvailable.EndUpdate()
            fgAvailable.ResumeLayout()
        End If
    End Sub
    ''' <summary>
    ''' Loads the visit counters, bonus and do-not-reset flag for the membership in
    ''' patientMembershipId; UpdateVisitsLeft later uses these fields.
    ''' </summary>
    Private Sub GetPatientMembershipPlanVisitsLeft(ByVal patient_id As Integer)
        Dim sSQL As String = "SELECT pm.last_payment_dt, pm.next_payment_dt, pm.start_dt, pm.visits_allowed, m.fee_profile_id, m.plan_fee, pm.visits_left, pm.patient_membership_id, pm.bonus, m.do_not_reset_visits_left FROM patient_membership pm, membership m WHERE pm.patient_id = " & _PatientId.ToString & " AND pm.status = 'Active' AND pm.membership_id = m.membership_id AND pm.patient_membership_id=" & patientMembershipId.ToString & " "
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        Dim r As C1.Win.C1FlexGrid.Row
        While dr.Read
            r = Me.fgAvailable.Rows.Add
            visits_allowed = intNullToEmpty(dr("visits_allowed"))
            visits_left = intNullToEmpty(dr("visits_left"))
            membership_bonus = intNullToEmpty(dr("bonus"))
            patient_membership_id = intNullToEmpty(dr("patient_membership_id"))
            DoNotResetVisitsLeft = sNullToEmpty(dr("do_not_reset_visits_left"))
        End While
        dr.Close()
    End Sub
    ''' <summary>
    ''' Picks the patient's active standard membership, meaning one not tied to a CPT code. It must
    ''' have a paid bill or be allowed while unpaid, and must have visits left or unlimited visits.
    ''' When several qualify, only the one with the lowest patient_membership_id is read.
    ''' </summary>
    Private Sub GetPlanInformation(ByVal patient_id As Integer)
        Dim sSQL As String = "SELECT DISTINCT 'Standard', pm.last_payment_dt, pm.next_payment_dt, pm.start_dt, m.visits_allowed, m.fee_profile_id, m.plan_fee, pm.visits_left, pm.patient_membership_id, pm.bonus, pm.membership_id , m.cpt_code_id, pm.patient_membership_id FROM patient_membership pm, membership m, patient_membership_bill pmb WHERE pm.patient_id = " & _PatientId.ToString & " AND pm.status = 'Active' AND pm.membership_id = m.membership_id AND pmb.patient_membership_id = pm.patient_membership_id AND (pmb.status = 'Paid' or active_when_not_paid = 'Y') and m.cpt_code_id is null and (visits_left > 0 or pm.visits_allowed = 0) order by pm.patient_membership_id "
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        Dim r As C1.Win.C1FlexGrid.Row
        If dr.Read Then
            r = Me.fgAvailable.Rows.Add
            last_payment = dtNullToEmpty(dr("last_payment_dt"))
            next_payment = dtNullToEmpty(dr("next_payment_dt"))
            start_date = dtNullToEmpty(dr("start_dt"))
            visits_allowed = intNullToEmpty(dr("visits_allowed"))
            plan_fee_profile_id = intNullToEmpty(dr("fee_profile_id"))
            plan_fee = decNullToZero(dr("plan_fee"))
            visits_left = intNullToEmpty(dr("visits_left"))
            membership_bonus = intNullToEmpty(dr("bonus"))
            ' Zero visits allowed means unlimited, so visits_left is set high enough that counting
            ' visits never runs out.
            If visits_allowed = 0 Then visits_left = 999999
            patient_membership_id = intNullToEmpty(dr("patient_membership_id"))
            ' The flag is only set when a plan qualifies and is left as it was otherwise.
            usingMembership = True
        End If
        dr.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds aPatientNonStandardMemberships from active memberships that are tied to a CPT code
    ''' and still have visits. Both the patient's own memberships and those of related patients that
    ''' allow relationship use are included, ordered by patient_membership_id.
    ''' </summary>
    Private Sub GetNonStandardMemberships(ByVal patientId As Integer)
        aPatientNonStandardMemberships.Clear()
        Dim sSQL As String = " SELECT 'NonStandard',  m.visits_allowed, pm.visits_left, pm.patient_membership_id, pm.membership_id , m.cpt_code_id, m.count_by_units "
        sSQL &= " FROM patient_membership pm, membership m "
        sSQL &= " WHERE pm.patient_id = " & patientId.ToString & " AND pm.status = 'Active' AND pm.membership_id = m.membership_id and m.cpt_code_id is NOT null "
        sSQL &= " and pm.visits_left > 0 "
        sSQL &= " Union all "

        sSQL &= " SELECT 'NonStandard', m.visits_allowed, pm.visits_left, pm.patient_membership_id, pm.membership_id , m.cpt_code_id, m.count_by_units "
        sSQL &= " FROM patient_relationships pr , patient_membership pm, membership m "
        sSQL &= " WHERE (pr.relative_patient_id = " & patientId.ToString & ") AND pm.status = 'Active' "
        sSQL &= " AND pr.patient_id = pm.patient_id "
        sSQL &= " AND pm.membership_id = m.membership_id and m.cpt_code_id is NOT null and pm.visits_left > 0 "
        sSQL &= " AND pm.include_relationships = 'Y' "
        sSQL &= " order by pm.patient_membership_id "

        Dim dr As SqlDataReader
        Dim ptMemberShipInfo As MembershipInfo
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        While dr.Read
            ptMemberShipInfo = New MembershipInfo
            ptMemberShipInfo.MembershipId = intNullToEmpty(dr("membership_id"))
            ptMemberShipInfo.PatientMembershipId = intNullToEmpty(dr("patient_membership_id"))
            ptMemberShipInfo.CptCodeId = intNullToEmpty(dr("cpt_code_id"))
            ptMemberShipInfo.VisitsLeft = intNullToEmpty(dr("visits_left"))
            ' Any value other than 'Y' leaves CountByUnits at its default.
            If sNullToEmpty(dr("count_by_units")) = "Y" Then
                ptMemberShipInfo.CountByUnits = True
            End If

            aPatientNonStandardMemberships.Add(ptMemberShipInfo)
        End While
        dr.Close()
    End Sub
    ''' <summary>
    ''' Fills cmbCategories from the CPT categories in sequence order, keeping CategoryId in step
    ''' with it so an item's index finds its id.
    ''' </summary>
    Private Sub LoadCategories()
        Dim i As Integer
        Dim iCategoryIndex As Integer = -1 'the index in the array list

        Dim sSQL As String = "select category_id, description from categories where cat_type = 'CPT' order by sequence_no"
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        While dr.Read
            CategoryId.Add(dr.Item(0))
            cmbCategories.Items.Add(sNullToEmpty(dr.Item(1)))
            If gDefaultChargesCategoryId > 0 AndAlso gDefaultChargesCategoryId = intNullToEmpty(dr(0)) Then
                iCategoryIndex = i
            End If
            i += 1
        End While
        dr.Close()
        ' The blank item added last has no CategoryId entry; LoadFees tests for blank text before
        ' indexing, so choosing it shows all categories.
        cmbCategories.Items.Add("")
        If iCategoryIndex <> -1 Then cmbCategories.SelectedIndex = iCategoryIndex

        ' A category found by GetbillCodeCategory takes precedence over the default category
        ' chosen above.
        If GetbillCodeCategory() <> -1 Then
            cmbCategories.SelectedIndex = GetbillCodeCategory()
        End If
    End Sub
End Class
