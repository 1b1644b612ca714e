' A form that rewrites the stored patient and insurance balances on a patient's charge and payment
' lines, after a Yes/No confirmation. It can work on one case, or on every case in the order the
' user sets in the list. The constructor fixes the patient and case, and LoadComplete fills the
' case pickers and the reorderable case list. On save, SaveComplete calls SaveData, which runs one
' of four routines chosen by cmbOption's index, and then raises Populate. The recalculation
' routines reset balance columns on patient_payment_detail, rebuild them from charges and
' insurance_payment_distribution rows, and then spend patient payments, negative payments and
' unused membership credit against what the patient owes. Every routine reads the shared fields
' _PatientId and _CaseId, and the all-cases and include-also paths overwrite _CaseId, so the order
' of calls decides which case each statement touches.
Imports melralin.solutions.swdbhelper
Imports melralin.solutions.globals
Imports System.Data.SqlClient
''' <summary>
''' Overrides the LoadComplete, ValidateForm and SaveComplete hooks of the standard save form and
''' sets bManualSave, so the whole update runs inside SaveComplete.
''' </summary>
Public Class AdjustPatientBalances2
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    ''' <summary>
    ''' Raised from SaveComplete each time SaveData returns, whichever branch it took.
    ''' </summary>
    Public Event Populate()

    ''' <summary>
    ''' Set only in the constructor; it is the patient whose payments and details every routine
    ''' reads and rewrites.
    ''' </summary>
    Dim _PatientId As Integer
    ''' <summary>
    ''' The case being worked on. A value of 0 makes the move and zeroing routines drop their case
    ''' filter and cover the whole patient, while the recalculation queries compare case_id = 0
    ''' literally. RecalculateAccountAllCases and the include-also path in RecalcuateCashAccount
    ''' overwrite it.
    ''' </summary>
    Dim _CaseId As Integer
    ''' <summary>
    ''' Holds case ids in the same order as the rows of cmbCases and cmbIncludeAlsoCase (case_id
    ''' descending), so a combo SelectedIndex indexes straight into it. The blank last entry of
    ''' cmbIncludeAlsoCase has no element here, which is why callers test the combo Text before
    ''' indexing.
    ''' </summary>
    Dim aCaseId As New ArrayList
    ''' <summary>
    ''' True only when the form is built for case 0 with a zero balance. It locks cmbOption to index
    ''' 0 and makes RecalculateAccount zero every balance instead of recalculating.
    ''' </summary>
    Dim BalanceIsZero As Boolean

    ''' <summary>
    ''' Balance is used only to decide BalanceIsZero and is not kept.
    ''' </summary>
    Public Sub New(ByVal pnPatientId As Integer, ByVal pnCaseId As Integer, ByVal Balance As Decimal)
        MyBase.New()
        InitializeComponent()
        _PatientId = pnPatientId
        _CaseId = pnCaseId

        ' Both conditions must hold; a real case or a non-zero balance leaves all options open.
        If pnCaseId = 0 And Balance = 0 Then
            BalanceIsZero = True
            ' Index 0 is the recalculate branch in SaveData, which routes to UpdateBalancesToZero
            ' in this state, and disabling the combo keeps the user on that branch.
            cmbOption.SelectedIndex = 0
            cmbOption.Enabled = False
        End If

        ' if this property ^ is true you have to handle the save.  and override the 
        ' SaveForm Function
        bManualSave = True
    End Sub

    ''' <summary>
    ''' Ignores bnew and always reloads the case views from the database.
    ''' </summary>
    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        MyBase.ZTableName = "XXX"

        loadCases()

        ' A blank extra-adjustment choice makes CatchNegativeInsuranceBalances return at once
        ' unless the user picks an entry before saving.
        cmbExtraAdjustment.SelectedIndex = -1
        Return True
    End Function

    ''' <summary>
    ''' Populate is raised even when SaveData leaves early, because the user answered No or the case
    ''' was not found, so listeners cannot tell from the event whether balances changed.
    ''' </summary>
    Public Overrides Function SaveComplete() As Boolean
        ' make all updates here...

        SaveData()

        RaiseEvent Populate()
    End Function

    ''' <summary>
    ''' A blank option only queues an error message through AddErrorMessage; the function returns
    ''' True on every path.
    ''' </summary>
    Public Overrides Function ValidateForm() As Boolean
        If cmbOption.Text = "" Then
            AddErrorMessage("Please enter a value for the Update Option")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Fills three views from two queries. The first, ordered by case_id descending, feeds both
    ''' combos and aCaseId. The second feeds lvCases, whose row order, after any moves with the up
    ''' and down buttons, is the order RecalculateAccountAllCases follows.
    ''' </summary>
    Private Sub loadCases()
        ' Holds the row position of _CaseId among the combo rows, not a case id; it stays -1 when
        ' the case is not among the patient's cases.
        Dim nCaseId As Integer = -1
        Dim dr As SqlDataReader
        Dim caseDescription, case_descr, desc As String
        Dim lvItem As ListViewItem
        Dim nRow As Integer
        Dim nCaseIdToUse As Integer = _CaseId

        cmbCases.Items.Clear()

        nRow = 0


        ' Grouping on the case columns folds the LEFT JOIN to visits into one row per case
        ' carrying its earliest visit date; a case with no visits gets a null visit_date.
        Dim sSQL As String = " SELECT a.case_id, b.description case_desc, case_description, insurance_id, pay_type, min(d.visit_date) visit_date  "
        sSQL += " FROM cases a "
        sSQL += " LEFT JOIN case_type b ON a.case_type_id = b.case_type_id "
        sSQL += " LEFT JOIN visits d ON a.patient_id = d.patient_id and a.case_id = d.case_id "
        sSQL += " WHERE a.patient_id = " + _PatientId.ToString

        sSQL += " GROUP BY a.case_id, b.description, case_description, insurance_id, pay_type "
        ' Column 1 is case_id, so the newest case comes first; aCaseId and both combos are filled
        ' in this same order.
        sSQL += " ORDER BY 1 DESC "

        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        While dr.Read
            ' Added at the same position as the combo rows below, so indexes line up.
            aCaseId.Add(intNullToEmpty(dr(0)))
            case_descr = sNullToEmpty(dr("case_desc"))
            caseDescription = sNullToEmpty(dr("case_description"))

            ' A case's own description takes precedence over its case type's description.
            If caseDescription <> "" Then
                desc = caseDescription
            Else
                desc = case_descr
            End If

            ' The literal is midnight of the first day, which is Date's default value; a row whose
            ' date converts to that value gets no First Visit suffix.
            If dtNullToEmpty(dr("visit_date")) <> #12:00:00 AM# Then
                desc = desc & ",  First Visit: " & dr("visit_date")
            End If


            ' The ToString result is converted back for this comparison, so it is a plain id
            ' match. Example: _CaseId 42 found on the fourth row read gives nCaseId 3.
            If nCaseIdToUse = dr.GetInt32(0).ToString Then
                nCaseId = nRow
            End If

            cmbCases.Items.Add(desc)
            cmbIncludeAlsoCase.Items.Add(desc)
            nRow = nRow + 1
        End While
        dr.Close()

        ' A trailing blank item lets the user choose no extra case.
        cmbIncludeAlsoCase.Items.Add("")

        ' With _CaseId 0 nothing is selected. A positive id that was not found leaves nCaseId at
        ' -1, and setting SelectedIndex to -1 clears the selection.
        If nCaseIdToUse > 0 Then
            cmbCases.SelectedIndex = nCaseId
        End If
        ' The case combo is display-only; the case was fixed by the constructor.
        cmbCases.Enabled = False

        ' The list numbers its rows from 1 for display.
        nRow = 1

        ' The inner join to case_type leaves out cases without a type, unlike the first query. The
        ' left join to visits supplies the first and last visit dates and count(*), and count(*)
        ' is 1 even for a case with no visits.
        sSQL = "select a.case_id, b.description, a.status, a.case_description, a.start_visit_count_at, kiosk_case, min(visit_date) min_dt,max(visit_date) max_dt, count(*) cnt from cases a inner join case_type b on a.case_type_id = b.case_type_id left outer join visits c on a.patient_id = c.patient_id and a.case_id = c.case_id " _
            & " where a.patient_id = " & _PatientId.ToString()


        sSQL += " group by a.patient_id, a.case_id, b.description, a.status, a.case_description, a.start_visit_count_at, kiosk_case "
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)

        While dr.Read()
            Dim StartingVisitCount As Integer = intNullToEmpty(dr("start_visit_count_at"))

            ' Column 0 text is the case id; RecalculateAccountAllCases converts it back to
            ' Integer.
            lvItem = New ListViewItem(dr("case_id").ToString)

            lvItem.SubItems.Add(nRow.ToString)

            If sNullToEmpty(dr("case_description")) <> "" Then
                lvItem.SubItems.Add(dr("case_description"))
            Else
                lvItem.SubItems.Add(dr("description"))
            End If

            If Not dr("min_dt") Is DBNull.Value Then
                lvItem.SubItems.Add(dr("min_dt"))
            Else
                lvItem.SubItems.Add("")
            End If

            If Not dr("max_dt") Is DBNull.Value Then
                lvItem.SubItems.Add(dr("max_dt"))
            Else
                lvItem.SubItems.Add("")
            End If

            ' A null max_dt means no visit joined, where count(*) would still report 1, so 0 is
            ' shown. Otherwise the count is shifted by start_visit_count_at: 5 visits starting at
            ' 10 show 14.
            If Not dr("max_dt") Is DBNull.Value Then
                If StartingVisitCount > 0 Then
                    lvItem.SubItems.Add(intNullToEmpty(dr("cnt")) + StartingVisitCount - 1)
                Else
                    lvItem.SubItems.Add(dr("cnt"))
                End If
            Else
                lvItem.SubItems.Add("0")
            End If

            ' A null or blank status is shown as Active.
            If sNullToEmpty(dr("status")) = "" Then
                lvItem.SubItems.Add("Active")
            Else
                lvItem.SubItems.Add(sNullToEmpty(dr("status")))
            End If

            lvCases.AddRow(lvItem)

            nRow = nRow + 1
        End While
        dr.Close()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, checks that the case row exists, then dispatches on
    ''' cmbOption.SelectedIndex 0 to 3; any other index does nothing.
    ''' </summary>
    Private Sub SaveData()
        Dim nInsuranceId As Integer = -1
        Dim dr As SqlDataReader

        If MessageBox.Show("You have selected: " + cmbOption.Text + " Is this correct?", "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If


        Dim sSQL As String
        ' If no row comes back, nInsuranceId keeps its -1 sentinel.
        sSQL = "select insurance_id from cases where patient_id = " + _PatientId.ToString + " and case_id = " + _CaseId.ToString
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        If dr.Read Then
            nInsuranceId = intNullToEmpty(dr("insurance_id"))
        End If
        dr.Close()

        ' -1 means no case row was read. BalanceIsZero lets the case-0, zero-balance form through
        ' so option 0 can clear the balances.
        If nInsuranceId = -1 And Not BalanceIsZero Then
            MessageBox.Show("There was a problem finding the patient's case.  Please try again.")
            Exit Sub
        End If


        ' Index 0 recalculates _CaseId, or zeroes balances when BalanceIsZero.
        If cmbOption.SelectedIndex = 0 Then
            RecalculateAccount()
            Exit Sub
        End If

        If cmbOption.SelectedIndex = 1 Then
            MovePatientBalancesToInsurance()
            Exit Sub
        End If

        If cmbOption.SelectedIndex = 2 Then
            MoveInsuranceBalancesToPatient()
            Exit Sub
        End If

        If cmbOption.SelectedIndex = 3 Then     ' recalculate all cases
            RecalculateAccountAllCases()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Moves what the patient owes onto insurance for the patient's payments, or one case's when
    ''' _CaseId &gt; 0. It runs an add-then-zero pair for payments whose claim_generated is null,
    ''' repeats the pair for 'Y', and then clears pat_balance on claims linked to 'Y' payments.
    ''' Payments with any other claim_generated value are not touched.
    ''' </summary>
    Private Sub MovePatientBalancesToInsurance()
        Dim sSQL As String

        ' The add must run before the zeroing statement, which reads pat_balance; in the reverse
        ' order nothing would move. Example: pat_balance 25, ins_balance 100 gives ins_balance 125
        ' here and pat_balance 0 in the next statement.
        sSQL = "update patient_payment_detail set "
        sSQL += " ins_balance = isnull(ins_balance,0) + pat_balance,"
        sSQL += " ins_due_amt = isnull(ins_due_amt,0) + pat_balance "
        sSQL += " where payment_id in ( "
        sSQL += " select payment_id from patient_payment "
        sSQL += " where patient_id = " + _PatientId.ToString
        If _CaseId > 0 Then
            sSQL += " and case_id = " + _CaseId.ToString
        End If
        sSQL += " and claim_generated is null)"
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

        sSQL = "update patient_payment_detail set "
        ' In a SQL Server UPDATE every right-hand side sees the row's old values, so pat_due_amt
        ' drops by the old pat_balance even though pat_balance is set to 0 in the same SET.
        ' Example: pat_due_amt 40, pat_balance 25 gives pat_due_amt 15.
        sSQL += " pat_balance = 0, pat_due_amt = pat_due_amt - pat_balance "
        sSQL += " where payment_id in ( "
        sSQL += " select payment_id from patient_payment "
        sSQL += " where patient_id = " + _PatientId.ToString
        If _CaseId > 0 Then
            sSQL += " and case_id = " + _CaseId.ToString
        End If
        sSQL += " and claim_generated is null)"

        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)


        sSQL = "update patient_payment_detail set "
        sSQL += " ins_balance = isnull(ins_balance,0) + pat_balance, "
        sSQL += " ins_due_amt = isnull(ins_due_amt,0) + pat_balance "
        sSQL += " where payment_id in ( "
        sSQL += " select payment_id from patient_payment "
        sSQL += " where patient_id = " + _PatientId.ToString
        If _CaseId > 0 Then
            sSQL += " and case_id = " + _CaseId.ToString
        End If
        sSQL += " and claim_generated = 'Y' )"

        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

        sSQL = "update patient_payment_detail set "
        sSQL += " pat_balance = 0, pat_due_amt = pat_due_amt - pat_balance "
        sSQL += " where payment_id in ( "
        sSQL += " select payment_id from patient_payment "
        sSQL += " where patient_id = " + _PatientId.ToString
        If _CaseId > 0 Then
            sSQL += " and case_id = " + _CaseId.ToString
        End If
        sSQL += " and claim_generated = 'Y') "
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)


        ' Claim rows are found through patient_claims_payments links from the patient's 'Y'
        ' payments; only their pat_balance changes.
        sSQL = "update patient_claims set "
        sSQL += " pat_balance = 0 "
        sSQL += " where claim_id in ( "
        sSQL += " select claim_id from patient_payment, patient_claims_payments "
        sSQL += " where patient_payment.patient_id = " + _PatientId.ToString
        sSQL += " and patient_payment.payment_id = patient_claims_payments.payment_id "
        If _CaseId > 0 Then
            sSQL += " and case_id = " + _CaseId.ToString
        End If
        sSQL += " and claim_generated = 'Y') "
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

    End Sub

    ''' <summary>
    ''' The reverse move, with no claim_generated filter. All detail lines of the patient's
    ''' payments, or of one case, add the insurance balance and due amount to the patient side. The
    ''' insurance side is then zeroed, and linked claims get ins_balance 0 and status Settled.
    ''' </summary>
    Private Sub MoveInsuranceBalancesToPatient()
        Dim sSQL As String

        sSQL = "update patient_payment_detail set "
        ' isnull on both operands keeps one null column from making the sum null. The zeroing
        ' statement below has to come after this one.
        sSQL += " pat_balance = isnull(pat_balance,0) + isnull(ins_balance,0),"
        sSQL += " pat_due_amt = isnull(pat_due_amt,0) + isnull(ins_due_amt,0) "
        sSQL += " where payment_id in ( "
        sSQL += " select payment_id from patient_payment "
        sSQL += " where patient_id = " + _PatientId.ToString
        If _CaseId > 0 Then
            sSQL += " and case_id = " + _CaseId.ToString
        End If
        sSQL += " )"
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

        sSQL = "update patient_payment_detail set "
        sSQL += " ins_balance = 0, ins_due_amt = 0"
        sSQL += " where payment_id in ( "
        sSQL += " select payment_id from patient_payment "
        sSQL += " where patient_id = " + _PatientId.ToString
        If _CaseId > 0 Then
            sSQL += " and case_id = " + _CaseId.ToString
        End If
        sSQL += " )"
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

        ' Claims are reached through patient_claims_payments, the same way as in
        ' MovePatientBalancesToInsurance, but here without a claim_generated test.
        sSQL = "update patient_claims set "
        sSQL += " ins_balance = 0, status = 'Settled' "
        sSQL += " where claim_id in ( "
        sSQL += " select claim_id from patient_payment, patient_claims_payments "
        sSQL += " where patient_payment.patient_id = " + _PatientId.ToString
        sSQL += " and patient_payment.payment_id = patient_claims_payments.payment_id "
        If _CaseId > 0 Then
            sSQL += " and case_id = " + _CaseId.ToString
        End If
        sSQL += " ) "
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

    End Sub

    ''' <summary>
    ''' Recalculates _CaseId. It zeroes everything when BalanceIsZero; otherwise it reads the case's
    ''' insurance_id, takes the insurance path for a positive id and the cash path for any other
    ''' found value.
    ''' </summary>
    Private Sub RecalculateAccount()
        Dim dr As SqlDataReader
        Dim nInsuranceId As Integer = -1
        Dim sSQL As String

        If BalanceIsZero Then
            UpdateBalancesToZero()
            Exit Sub
        End If

        sSQL = "select insurance_id from cases where patient_id = " + _PatientId.ToString + " and case_id = " + _CaseId.ToString
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)

        If dr.Read Then
            nInsuranceId = intNullToEmpty(dr("insurance_id"))
        End If
        dr.Close()

        ' -1 means no case row was read; a value of 0 or another non-positive id falls to the cash
        ' path below.
        If nInsuranceId = -1 Then
            MessageBox.Show("There was a problem finding the selected case for this patient.  Please try again")
            Exit Sub
        End If

        ' Payments with a null case_id become case 0 first, so they match the case_id = 0 filters
        ' used for prepaid credit in the membership step.
        UpdateNullCaseToZero(_PatientId)

        If nInsuranceId > 0 Then
            RecalcuateInsuranceAccount()
        Else
            ' 0 marks a top-level call, which lets RecalcuateCashAccount recurse once into the
            ' include-also case.
            RecalcuateCashAccount(0)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds a cash case. It marks payments with calc_level 1, resets charge lines to owe their
    ''' full amount, restores unused amounts on payment lines and deletes the case's distribution
    ''' rows. It then replays non-negative payments oldest first, followed by negative payments, a
    ''' closing apply pass and negative-charge credits. IncludeCaseId 0 means a top-level call; a
    ''' non-zero value marks the recursive call for the include-also case, which returns before the
    ''' membership step.
    ''' </summary>
    Private Sub RecalcuateCashAccount(ByVal IncludeCaseId As Integer)
        Dim dr As SqlDataReader
        Dim payment_date As Date
        Dim detail_id As Integer
        Dim description As String
        Dim cpt_code_id As Integer
        Dim amt As Decimal
        Dim sSQL As String
        Dim payment_id As Integer
        Dim trans_amt As Decimal

        ' The calc_level > 0 filters in ApplyUnusedMembershipPaymentToPatientResponsibility only
        ' see payments marked here, so this has to precede the membership step.
        sSQL = "update patient_payment set calc_level = 1 where patient_id = " + _PatientId.ToString + " and case_id = " + _CaseId.ToString
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

        sSQL = "select payment_id, detail_id, cpt_code_id, description, total_amt "
        sSQL += " from patient_payment_detail "
        sSQL += " where payment_id in ( "
        sSQL += " select payment_id from patient_payment where patient_id = " + _PatientId.ToString
        sSQL += " and case_id = " + _CaseId.ToString
        ' Reversed payments and membership payments are left out of every pass in this routine.
        sSQL += " and reversed is null and membership_payment is null )"
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        While dr.Read
            payment_id = intNullToEmpty(dr("payment_id"))
            detail_id = intNullToEmpty(dr("detail_id"))
            cpt_code_id = intNullToEmpty(dr("cpt_code_id"))
            description = sNullToEmpty(dr("Description"))
            amt = decNullToZero(dr("total_amt"))

            ' Set patient_balance = total amount so it applies to the patient responsibility
            If cpt_code_id > 0 Then
                ' Inside the SQL, amt is the row's column, not the VB variable: a null total_amt
                ' falls back to it. pat_payments is cleared so the passes below can reapply
                ' payments from nothing.
                sSQL = "update patient_payment_detail set pat_balance = isnull(total_amt,amt), pat_due_amt = isnull(total_amt,amt), pat_payments = 0 where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                dbHelper.ExecuteNonQuery(gDBConnection2, CommandType.Text, sSQL)
            Else
                If description = "Prepaid Credit" Then
                    ' These transactions never populate in the patient responsibility area
                Else
                    ' Payment lines other than Prepaid Credit become fully unused again by copying
                    ' their own amt column.
                    sSQL = "update patient_payment_detail set unused_payment_amt = amt where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                    dbHelper.ExecuteNonQuery(gDBConnection2, CommandType.Text, sSQL)
                End If
            End If
        End While
        dr.Close()

        ' set insurance distributions for this case to 0
        ' we will recalculate them again.
        sSQL = "delete from insurance_payment_distribution where payment_id in ( "
        ' Only distributions on unreversed, non-membership payments of this case are deleted.
        sSQL += " select payment_id from patient_payment where patient_id = " + _PatientId.ToString + " and case_id = " + _CaseId.ToString
        sSQL += " and reversed is null and membership_payment is null )"
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

        ' reset all patient balances to all monies are applied to them first
        sSQL = "select a.payment_id, a.detail_id, a.cpt_code_id, a.description, a.total_amt, a.amt, b.payment_dt "
        sSQL += " from patient_payment_detail a, patient_payment b"
        sSQL += " where a.payment_id = b.payment_id "
        sSQL += " and b.patient_id = " + _PatientId.ToString + " and b.case_id = " + _CaseId.ToString
        sSQL += " and b.reversed is null and b.membership_payment is null "
        ' Ordered by payment_dt so older payments are spent first.
        sSQL += " order by payment_dt "
        dr = dbHelper.ExecuteReader(gDBConnection4, CommandType.Text, sSQL)
        While dr.Read
            payment_id = intNullToEmpty(dr("payment_id"))
            detail_id = intNullToEmpty(dr("detail_id"))
            cpt_code_id = intNullToEmpty(dr("cpt_code_id"))
            description = sNullToEmpty(dr("Description"))
            amt = decNullToZero(dr("total_amt"))
            trans_amt = decNullToZero(dr("amt"))
            payment_date = dtNullToEmpty(dr("payment_dt"))

            If cpt_code_id > 0 Then
            Else
                If description = "Prepaid Credit" Then
                Else
                    ' Only payment lines (cpt_code_id not above 0) other than Prepaid Credit with
                    ' amt >= 0 are applied here. Negative amounts are handled together by
                    ' ApplyNegativePatientPaymentToPatientResponsibility below.
                    If trans_amt >= 0 Then
                        ApplyPatientPaymentToPatientResponsibility(_PatientId, _CaseId, payment_id, detail_id, payment_date, trans_amt, False)
                    Else
                    End If
                End If
            End If

        End While
        dr.Close()

        ' Amt 0 makes that routine total every negative payment amount in the case itself, and
        ' PaymentId 0 is what its first pass searches for.
        ApplyNegativePatientPaymentToPatientResponsibility(_PatientId, _CaseId, 0, 0, 0)
        ' A closing call with PaymentId 0 and amount 0. payment_date holds the last row's date, or
        ' Date's default if the loop read no rows.
        ApplyPatientPaymentToPatientResponsibility(_PatientId, _CaseId, 0, 0, payment_date, 0, False)
        CatchNegativeChargesUsedForDiscounts()

        ' Only the top-level call handles the include-also case; the recursive call exits here, so
        ' the membership step runs once, after both cases.
        If IncludeCaseId = 0 Then
            If cmbIncludeAlsoCase.Text <> "" Then
                ' The combo index maps straight into aCaseId because both were filled in the same
                ' order; the blank last entry was excluded by the Text test.
                Dim include_case_id As Integer = CType(aCaseId(cmbIncludeAlsoCase.SelectedIndex), Integer)
                If include_case_id > 0 Then
                    ' _CaseId is swapped because every query in the recursive call reads the
                    ' field, and it is restored so the membership step sees the original case
                    ' again.
                    Dim nSavedCaseId As Integer = _CaseId
                    _CaseId = include_case_id
                    RecalcuateCashAccount(include_case_id)
                    _CaseId = nSavedCaseId
                End If
            End If
        Else
            Exit Sub
        End If

        ' Runs last so membership and prepaid credit meet the patient balances produced above, for
        ' this case and the include-also case.
        CatchMembershipsAndCrossCasePayments(1)
    End Sub

    ''' <summary>
    ''' Rebuilds an insurance case in stages. It reads the case terms, resets charge lines to put
    ''' the whole charge on insurance, and replays insurance_payment_distribution rows for charges
    ''' whose payment has insurance activity. It then corrects negative insurance balances, splits
    ''' the remaining charges between patient and insurance by pay type, and applies patient
    ''' payments as the cash path does. The two groups of charges come from separate queries with
    ''' opposite EXISTS filters on insurance_payment_distribution.
    ''' </summary>
    Private Sub RecalcuateInsuranceAccount()
        Dim payment_date As Date
        Dim detail_id As Integer
        Dim description As String
        Dim cpt_code_id As Integer
        Dim amt As Decimal
        Dim sSQL As String
        Dim hCopays As New Hashtable
        Dim payment_id As Integer
        Dim dr As SqlDataReader
        Dim dr2 As SqlDataReader
        Dim dr5 As SqlDataReader
        Dim trans_amt As Decimal
        Dim trans_code As String
        Dim transfer_to As String
        Dim nInsuranceId As Integer
        Dim insurance_level As String = ""
        Dim pay_type As String = ""
        Dim allowed_amt As Decimal
        Dim UsedDeductible As Decimal
        Dim dDeductible As New Decimal
        Dim dtDeductible As Date
        Dim bCheckDeductible As Boolean
        Dim bDeductibleFull As Boolean
        Dim insurCopay As New Decimal
        Dim patAmt As Decimal
        Dim pat_payments As Decimal
        Dim PayerPercent As Decimal
        Dim UsedCopay As Decimal
        Dim aCopays As New ArrayList
        Dim aDontFileOverrides As New ArrayList
        Dim file_to_insurance As String
        Dim units As Integer
        Dim ins_balance As Decimal
        Dim ins_payments As Decimal
        Dim pat_due_amt As Decimal
        Dim ins_due_amt As Decimal
        Dim adjustment As Decimal
        Dim writeoff As Decimal
        Dim nSplitAmt As Decimal
        Dim nTotalOwedAfterPayer As Decimal
        Dim PaymentCopay As Decimal
        Dim nLastPaymentId As Integer = 0

        ' Marks calc_level so ApplyUnusedMembershipPaymentToPatientResponsibility will consider
        ' these payments.
        sSQL = "update patient_payment set calc_level = 1 where patient_id = " + _PatientId.ToString + " and case_id = " + _CaseId.ToString
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

        sSQL = "select insurance_id, pay_type, insur_copay, coverage_percent, deductible, deductible_start_dt from cases where patient_id = " + _PatientId.ToString + " and case_id = " + _CaseId.ToString
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        If dr.Read Then
            nInsuranceId = intNullToEmpty(dr("insurance_id"))
            pay_type = sNullToEmpty(dr("pay_type")).Trim()
            ' insur_copay is read as text; a non-numeric value, or one IsNumeric accepts but the
            ' Decimal conversion rejects, gives a copay of 0.
            If IsNumeric(sNullToEmpty(dr("insur_copay"))) Then
                Try
                    insurCopay = CType(sNullToEmpty(dr("insur_copay")), Decimal)
                Catch ex As Exception
                    insurCopay = 0
                End Try
            Else
                insurCopay = 0
            End If
            ' The value kept is 100 minus coverage_percent and is used below as the patient's
            ' percentage: a coverage_percent of 80 yields a PayerPercent of 20.
            PayerPercent = decNullToZero(dr("coverage_percent"))
            PayerPercent = 100 - PayerPercent
            dDeductible = decNullToZero(dr("deductible"))
            dtDeductible = dtNullToEmpty(dr("deductible_start_dt"))
            ' The deductible rule applies only when the deductible is positive and
            ' deductible_start_dt (column 5) is not null.
            If decNullToZero(dr("deductible")) > 0 And Not dr.IsDBNull(5) Then bCheckDeductible = True
        End If
        dr.Close()

        ' Also reached when no case row was read, since nInsuranceId starts at 0; the routine
        ' stops before touching any balance.
        If nInsuranceId = 0 Then
            MessageBox.Show("This case is NOT setup as insurnace.  You cannot use this option.")
            Exit Sub
        End If

        ' Deductible use is measured over the year starting at deductible_start_dt. Once it
        ' reaches the case deductible, bDeductibleFull turns off the deductible override in the
        ' split loop. The flag is set once here, not per charge.
        UsedDeductible = CalculateDeductible(_PatientId, _CaseId, dtDeductible, dtDeductible.AddYears(1), 0)
        If UsedDeductible >= dDeductible Then
            bDeductibleFull = True

        End If

        ' hCopays, aCopays and aDontFileOverrides are filled by these loaders and read for each
        ' charge in the split loop.
        LoadInsuranceAllowedAmounts(nInsuranceId, hCopays)
        LoadCopayOverrides(nInsuranceId, aCopays)

        LoadDontFileOverrides(nInsuranceId, aDontFileOverrides)

        ' Repeats the calc_level mark, but drops the case filter when _CaseId is 0.
        sSQL = "update patient_payment set calc_level = 1 "
        sSQL += " where patient_id = " + _PatientId.ToString
        If _CaseId > 0 Then
            sSQL += " and case_id = " + _CaseId.ToString
        End If
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

        ' reset all the balances.  we will recalculate below
        sSQL = "update patient_payment_detail set "
        ' Charge lines start with the whole charge on insurance (total_amt, or the amt column when
        ' it is null) and everything else at 0; later steps move amounts to the patient.
        sSQL += " pat_balance = 0 ,pat_payments = 0, pat_due_amt = 0, ins_payments = 0, ins_balance = isnull(total_amt,amt), ins_due_amt = isnull(total_amt,amt), adjust_writeoff = 0, writeoff = 0 "
        sSQL += " where cpt_code_id > 0 and payment_id in ( "
        sSQL += " select payment_id from patient_payment "
        sSQL += " where reversed is null and patient_id = " + _PatientId.ToString
        If _CaseId > 0 Then
            sSQL += " and case_id = " + _CaseId.ToString
        End If
        sSQL += " )"
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

        ' Only PatientPayment rows are deleted; those are the rows the membership step logs again
        ' when it reapplies credit. Insurance rows stay and drive the replay below.
        sSQL = "delete from insurance_payment_distribution "
        sSQL += " where trans_code = 'PatientPayment' and payment_id in ( "
        sSQL += " select payment_id from patient_payment "
        sSQL += " where reversed is null and patient_id = " + _PatientId.ToString
        If _CaseId > 0 Then
            sSQL += " and case_id = " + _CaseId.ToString
        End If
        sSQL += " )"
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

        ' Zeroes the unused amount on payment lines, picked out by cpt_code_id 0 and units 0.
        sSQL = "update patient_payment_detail set "
        sSQL += " unused_payment_amt = 0 "
        sSQL += " where cpt_code_id = 0 and units = 0 and payment_id in ( "
        sSQL += " select payment_id from patient_payment "
        sSQL += " where reversed is null and patient_id = " + _PatientId.ToString
        If _CaseId > 0 Then
            sSQL += " and case_id = " + _CaseId.ToString
        End If
        sSQL += " )"
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

        ' Selects charges whose payment has a distribution from an insurance payment, or a Patient
        ' Bulk row with insurance_payment_id 0; these are rebuilt from their distribution history.
        sSQL = "select payment_id, detail_id, cpt_code_id, description, total_amt "
        sSQL += " from patient_payment_detail a "
        sSQL += " where payment_id in ( "
        sSQL += " select payment_id from patient_payment where patient_id = " + _PatientId.ToString
        sSQL += " and case_id = " + _CaseId.ToString
        sSQL += " and reversed is null and membership_payment is null ) "
        sSQL += " and exists(select * from insurance_payment_distribution where payment_id = a.payment_id and (insurance_payment_id > 0 or (insurance_payment_id = 0 and description = 'Patient Bulk')))"

        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        While dr.Read
            payment_id = intNullToEmpty(dr("payment_id"))
            detail_id = intNullToEmpty(dr("detail_id"))
            cpt_code_id = intNullToEmpty(dr("cpt_code_id"))
            description = sNullToEmpty(dr("Description"))
            amt = decNullToZero(dr("total_amt"))

            ' If the lookup returns several rows, the last one read wins.
            sSQL = "select file_to_insurance from cpt_codes where cpt_code_id = " + cpt_code_id.ToString
            dr2 = dbHelper.ExecuteReader(gDBConnection2, CommandType.Text, sSQL)
            While dr2.Read
                file_to_insurance = sNullToEmpty(dr2("file_to_insurance"))
            End While
            dr2.Close()

            ' A code not filed to insurance skips the replay; the Else branch puts the whole
            ' charge on the patient.
            If file_to_insurance = "Y" Then
                ' now calculate all the insurance and patient balances
                sSQL = "select trans_amt, trans_code, transfer_to, insurance_level, distrib_dt "
                sSQL += " from insurance_payment_distribution "
                sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                ' Chronological order matters: the patient-responsibility and next-insurance
                ' checks compare against balances built up by earlier rows.
                sSQL += " order by distrib_dt "
                dr2 = dbHelper.ExecuteReader(gDBConnection2, CommandType.Text, sSQL)
                While dr2.Read
                    trans_code = sNullToEmpty(dr2("trans_code"))
                    trans_amt = decNullToZero(dr2("trans_amt"))
                    transfer_to = sNullToEmpty(dr2("transfer_to"))
                    insurance_level = sNullToEmpty(dr2("insurance_level"))

                    ' we need to get the most current balance values.  they may not be what we started with 
                    sSQL = "select pat_balance, pat_due_amt, ins_balance, ins_payments, pat_payments, adjust_writeoff, writeoff from patient_payment_detail "
                    sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                    dr5 = dbHelper.ExecuteReader(gDBConnection3, CommandType.Text, sSQL)
                    While dr5.Read
                        patAmt = decNullToZero(dr5("pat_balance"))
                        pat_due_amt = decNullToZero(dr5("pat_due_amt"))
                        pat_payments = decNullToZero(dr5("pat_payments"))
                        ins_payments = decNullToZero(dr5("ins_payments"))
                        ins_balance = decNullToZero(dr5("ins_balance"))
                        adjustment = decNullToZero(dr5("adjust_writeoff"))
                        writeoff = decNullToZero(dr5("writeoff"))
                    End While
                    dr5.Close()

                    ' An insurance payment moves its amount from ins_balance to ins_payments:
                    ' charge 100, paid 60 gives ins_balance 40 and ins_payments 60.
                    If trans_code = "PrimInsPayment" Or trans_code = "SecInsPayment" Or trans_code = "TerInsPayment" Then   ' insurance payment
                        sSQL = "update patient_payment_detail set ins_payments = ins_payments + " + trans_amt.ToString + ", ins_balance = ins_balance - " + trans_amt.ToString
                        sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)
                    End If

                    ' An adjustment moves its amount from ins_balance into adjust_writeoff in the
                    ' same way.
                    If trans_code = "PrimInsAdjust" Or trans_code = "SecInsAdjust" Or trans_code = "TerInsAdjust" Then '  insurance adjustment
                        sSQL = "update patient_payment_detail set adjust_writeoff = adjust_writeoff + " + trans_amt.ToString + ", ins_balance = ins_balance - " + trans_amt.ToString
                        sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)

                    End If

                    ' Patient-share codes move the amount from insurance to patient only while the
                    ' patient due stays within the charge. Example: pat_due_amt 30, trans_amt 20,
                    ' total 40 is skipped because 50 > 40. file_to_insurance is always Y inside
                    ' this branch.
                    If trans_code = "PatientCoIns" Or trans_code = "PatientDeductible" Or trans_code = "PatCoPayment" Or trans_code = "PatientResp" Or (trans_code = "TransferPatient" And file_to_insurance = "Y") Then
                        If (pat_due_amt + trans_amt) <= amt Then
                            sSQL = "update patient_payment_detail set pat_balance = pat_balance + " + trans_amt.ToString + ", pat_due_amt = pat_due_amt + " + trans_amt.ToString + ", ins_balance = ins_balance - " + trans_amt.ToString
                            sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                            dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)
                        End If
                    End If

                    ' Write-offs reduce ins_balance, except a Writeoff+deductible transfer, which
                    ' is handled next.
                    If trans_code = "TransferInsWriteoff" Or trans_code = "TransferPatWriteoff" Then  ' writeoff
                        If transfer_to <> "Writeoff+deductible" Then
                            sSQL = "update patient_payment_detail set writeoff = writeoff + " + trans_amt.ToString + ", ins_balance = ins_balance - " + trans_amt.ToString
                            sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                            dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)
                        End If
                    End If
                    ' A deductible write-off comes off pat_balance instead of ins_balance.
                    If trans_code = "TransferInsWriteoff" And transfer_to = "Writeoff+deductible" Then  ' deductible writeoff
                        sSQL = "update patient_payment_detail set writeoff = writeoff + " + trans_amt.ToString + ", pat_balance = pat_balance - " + trans_amt.ToString
                        sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)

                    End If

                    ' transfer to next insurance case
                    If trans_code = "TransferNextIns" Then
                        ' The amount goes back to insurance only when ins_balance is below the
                        ' transfer and the patient balance can cover it. Example: ins 10, pat 50,
                        ' transfer 30 gives pat 20 and ins 40.
                        If ins_balance < trans_amt Then
                            If patAmt >= trans_amt Then
                                sSQL = "update patient_payment_detail set pat_balance = pat_balance - " + trans_amt.ToString + ", pat_due_amt = pat_due_amt - " + trans_amt.ToString + ", ins_balance = ins_balance + " + trans_amt.ToString
                                sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                                dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)
                            End If
                        End If
                    End If

                End While
                dr2.Close()
            Else
                ' Not filed to insurance: the whole charge moves from the reset insurance side to
                ' the patient, so total 100 gives ins_balance 0 and pat_balance 100.
                sSQL = "update patient_payment_detail set pat_balance = pat_balance + " + amt.ToString + ", pat_due_amt = pat_due_amt + " + amt.ToString + ", ins_balance = ins_balance - " + amt.ToString
                sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)
            End If

        End While
        dr.Close()

        ' we need to catch negative insurance balances and fix them.
        ' do this here after we have finished populating patient balances and before we recalculate the insurance balances and denial balances.
        CatchNegativeInsuranceBalances()

        ' Cleared before the split loop, which sets them per charge according to pay type.
        patAmt = 0
        pat_due_amt = 0
        ins_balance = 0

        ' Selects charges with no insurance payment activity on the payment and no Patient Bulk
        ' row on the line; they get a fresh patient and insurance split. The order by date,
        ' payment and line makes the per-payment copay fall on the earliest lines.
        sSQL = "select payment_dt, b.payment_id, b.detail_id, b.cpt_code_id, b.description, b.total_amt, c.file_to_insurance, b.units "
        sSQL += " from patient_payment a, patient_payment_detail b, cpt_codes c "
        sSQL += " where patient_id = " + _PatientId.ToString
        sSQL += " and case_id = " + _CaseId.ToString
        sSQL += " and a.payment_id = b.payment_id and b.cpt_code_id > 0 and b.cpt_code_id = c.cpt_code_id "
        sSQL += " and reversed is null and membership_payment is null "
        sSQL += " and not exists(select * from insurance_payment_distribution where payment_id = a.payment_id and insurance_payment_id > 0)"
        sSQL += " and not exists(select * from insurance_payment_distribution where payment_id = b.payment_id and detail_id = b.detail_id and insurance_payment_id = 0 and description = 'Patient Bulk')"
        sSQL += " order by a.payment_dt, b.payment_id, b.detail_id "

        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        While dr.Read
            payment_id = intNullToEmpty(dr("payment_id"))
            detail_id = intNullToEmpty(dr("detail_id"))
            cpt_code_id = intNullToEmpty(dr("cpt_code_id"))
            description = sNullToEmpty(dr("Description"))
            amt = decNullToZero(dr("total_amt"))
            file_to_insurance = sNullToEmpty(dr("file_to_insurance"))
            units = intNullToEmpty(dr("units"))

            ' PaymentCopay and nTotalOwedAfterPayer are kept per payment: the copay is charged
            ' once across a payment's lines, so both reset whenever payment_id changes.
            If payment_id <> nLastPaymentId Then
                ' for the new payment set the copay back to the insurance copay
                nLastPaymentId = payment_id
                PaymentCopay = insurCopay
                nTotalOwedAfterPayer = 0
            End If

            allowed_amt = 0
            nSplitAmt = 0
            ' The split applies only to filed codes on a case with a non-cash pay type that the
            ' don't-file overrides do not exclude. Any other charge is owed entirely by the
            ' patient (Else branch).
            If file_to_insurance = "Y" And pay_type <> "" And pay_type <> "Cash" And Not GetDontFileToInsurance(cpt_code_id, nInsuranceId, aDontFileOverrides) Then
                If pay_type = "Payer %" Then
                    ' Payer %: the patient pays PayerPercent of the amount from
                    ' StandardChargeOrAllowedAmt, rounded to cents, and insurance carries the rest
                    ' of the billed amount. Example: value 80, billed 100, PayerPercent 20 gives
                    ' patient 16 and insurance 84.
                    patAmt = Math.Round(StandardChargeOrAllowedAmt(cpt_code_id, amt, hCopays, units) * (PayerPercent * 0.01), 2)
                    ins_balance = amt - patAmt
                    ins_due_amt = ins_balance
                    pat_due_amt = patAmt
                End If

                If pay_type = "Copay" Then
                    ' Copay: the first lines of a payment absorb the copay until it is used up.
                    ' Copay 25 with lines of 15 and 40 gives patient 15 on the first line (10
                    ' copay left), then patient 10 and insurance 30 on the second.
                    If amt >= PaymentCopay Then
                        ins_balance = amt - PaymentCopay
                        patAmt = PaymentCopay
                        ins_due_amt = ins_balance
                        pat_due_amt = patAmt
                        PaymentCopay = 0
                    Else
                        ins_balance = 0
                        patAmt = amt
                        PaymentCopay = PaymentCopay - amt
                        ins_due_amt = ins_balance
                        pat_due_amt = patAmt
                    End If

                End If

                If pay_type = "Copay + Payer %" Then
                    ' for some reason we need to reset the unit cost.  maybe because we are comparing two different unit costs.  
                    ' for the insurance we are using a unit cost, the patient responsibility we are using the allowed amount for the whole charge
                    allowed_amt = StandardChargeOrAllowedAmt(cpt_code_id, amt, hCopays, units)
                    ' Copay and percentage are worked out on the StandardChargeOrAllowedAmt value;
                    ' any excess of the billed amount is kept in nSplitAmt and added back so
                    ' insurance carries it. Example: billed 100, value 80, copay 20, PayerPercent
                    ' 20 gives patient 20 + 12 = 32 and insurance 68.
                    If allowed_amt <> amt Then
                        nSplitAmt = amt - allowed_amt
                        amt = allowed_amt
                    End If
                    If amt >= PaymentCopay Then
                        ins_balance = amt - PaymentCopay
                        patAmt = PaymentCopay
                        ins_due_amt = ins_balance
                        pat_due_amt = patAmt
                        PaymentCopay = 0
                    Else
                        ins_balance = 0
                        patAmt = amt
                        PaymentCopay = PaymentCopay - amt
                        ins_due_amt = ins_balance
                        pat_due_amt = patAmt
                    End If
                    If ins_balance > 0 Then
                        patAmt = patAmt + Math.Round(ins_balance * (PayerPercent * 0.01), 2)
                        pat_due_amt = patAmt
                    End If
                    If nSplitAmt > 0 Then
                        amt = amt + nSplitAmt
                    End If
                    ins_balance = amt - patAmt

                End If

                If pay_type = "Copay When Over" Then
                    allowed_amt = StandardChargeOrAllowedAmt(cpt_code_id, amt, hCopays, units)
                    ' Copay When Over caps what the patient owes across a payment's lines at
                    ' insurCopay. Example with 30: a first line of 20 gives patient 20, a second
                    ' line of 50 gives patient 10, and any further line gives 0.
                    If (allowed_amt + nTotalOwedAfterPayer) >= insurCopay Then
                        If nTotalOwedAfterPayer >= insurCopay Then
                            patAmt = 0
                        Else
                            patAmt = insurCopay - nTotalOwedAfterPayer
                        End If
                        ins_balance = amt - patAmt
                        ins_due_amt = ins_balance
                        pat_due_amt = patAmt
                        PaymentCopay = 0
                    Else
                        patAmt = allowed_amt
                        ins_balance = amt - patAmt
                        ins_due_amt = ins_balance
                        pat_due_amt = patAmt
                    End If
                End If

                ' A positive per-code copay override replaces whatever patient share the pay-type
                ' branch set; it runs after them, so it wins.
                UsedCopay = GetPatientCopay(cpt_code_id, nInsuranceId, 0, aCopays)
                If UsedCopay > 0 Then

                    patAmt = UsedCopay

                    ins_balance = amt - patAmt
                    ins_due_amt = ins_balance
                    pat_due_amt = patAmt

                End If

                ' An unmet deductible puts the whole charge on the patient. Because it runs last,
                ' it overrides both the pay-type split and the copay override.
                If bCheckDeductible Then
                    If Not bDeductibleFull Then
                        patAmt = amt
                        pat_due_amt = amt
                        ins_balance = 0
                        ins_due_amt = 0
                    End If
                End If
                ' Running patient share for this payment, read by the Copay When Over branch.
                nTotalOwedAfterPayer = nTotalOwedAfterPayer + patAmt
            Else
                patAmt = amt
                pat_due_amt = amt
                ins_balance = 0
                ins_due_amt = 0
            End If

            ' Writes the split; pat_payments keeps the 0 from the reset and is rebuilt by the
            ' payment passes below.
            sSQL = "update patient_payment_detail set pat_balance = " + patAmt.ToString + ", ins_balance = " + ins_balance.ToString
            sSQL += " ,pat_due_amt = " + pat_due_amt.ToString + ", ins_due_amt = " + ins_due_amt.ToString
            sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
            dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)

        End While
        dr.Close()

        ' The same patient-payment replay as in RecalcuateCashAccount, now against the new splits.
        sSQL = "select a.payment_id, a.detail_id, a.cpt_code_id, a.description, a.total_amt, a.amt, b.payment_dt "
        sSQL += " from patient_payment_detail a, patient_payment b"
        sSQL += " where a.payment_id = b.payment_id "
        sSQL += " and b.patient_id = " + _PatientId.ToString + " and b.case_id = " + _CaseId.ToString
        sSQL += " and b.reversed is null and b.membership_payment is null "
        sSQL += " order by payment_dt "
        dr = dbHelper.ExecuteReader(gDBConnection4, CommandType.Text, sSQL)
        While dr.Read
            payment_id = intNullToEmpty(dr("payment_id"))
            detail_id = intNullToEmpty(dr("detail_id"))
            cpt_code_id = intNullToEmpty(dr("cpt_code_id"))
            description = sNullToEmpty(dr("Description"))
            amt = decNullToZero(dr("total_amt"))
            trans_amt = decNullToZero(dr("amt"))
            payment_date = dtNullToEmpty(dr("payment_dt"))

            If cpt_code_id > 0 Then
            Else
                If description = "Prepaid Credit" Then
                Else
                    If trans_amt >= 0 Then
                        ApplyPatientPaymentToPatientResponsibility(_PatientId, _CaseId, payment_id, detail_id, payment_date, trans_amt, False)
                    Else
                    End If
                End If
            End If

        End While
        dr.Close()

        ' The same closing sequence as the cash path, without the include-also recursion.
        ApplyNegativePatientPaymentToPatientResponsibility(_PatientId, _CaseId, 0, 0, 0)
        ApplyPatientPaymentToPatientResponsibility(_PatientId, _CaseId, 0, 0, payment_date, 0, False)
        CatchNegativeChargesUsedForDiscounts()
        CatchMembershipsAndCrossCasePayments(2)

    End Sub

    ''' <summary>
    ''' Treats a charge line with a negative patient balance as a credit. Its absolute value pays
    ''' down positive patient balances elsewhere in the case, and the amount used is recorded on
    ''' both sides. Example: a -30 line against lines of 20 then 50 gives 0 (+20 payments) and 40
    ''' (+10), and the credit line ends with balance 0 and pat_payments -30.
    ''' </summary>
    Private Sub CatchNegativeChargesUsedForDiscounts()
        Dim sSQL As String
        Dim dr As SqlDataReader
        Dim dr2 As SqlDataReader
        Dim payment_id As Integer
        Dim detail_id As Integer
        Dim pat_balance As Decimal
        Dim payment_id2 As Integer
        Dim detail_id2 As Integer
        Dim pat_balance2 As Decimal
        Dim dBalanceToReturn As Decimal
        Dim dAmt As Decimal

        sSQL = "select payment_id, detail_id, cpt_code_id, description, pat_balance "
        sSQL += " from patient_payment_detail a "
        sSQL += " where payment_id in ( "
        sSQL += " select payment_id from patient_payment where patient_id = " + _PatientId.ToString
        sSQL += " and case_id = " + _CaseId.ToString
        sSQL += " and reversed is null and membership_payment is null ) "
        sSQL += " and pat_balance < 0 and cpt_code_id > 0 "

        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        While dr.Read
            payment_id = intNullToEmpty(dr("payment_id"))
            detail_id = intNullToEmpty(dr("detail_id"))
            pat_balance = decNullToZero(dr("pat_balance"))
            ' The credit is handled as a positive amount; dAmt keeps the starting value so the
            ' amount used can be worked out after the inner loop.
            pat_balance = pat_balance * -1

            dAmt = pat_balance

            sSQL = "select payment_id, detail_id, cpt_code_id, description, total_amt, pat_balance "
            sSQL += " from patient_payment_detail a "
            sSQL += " where payment_id in ( "
            sSQL += " select payment_id from patient_payment where patient_id = " + _PatientId.ToString
            sSQL += " and case_id = " + _CaseId.ToString
            sSQL += " and reversed is null and membership_payment is null ) "
            sSQL += " and pat_balance > 0 "
            dr2 = dbHelper.ExecuteReader(gDBConnection2, CommandType.Text, sSQL)
            While dr2.Read
                payment_id2 = intNullToEmpty(dr2("payment_id"))
                detail_id2 = intNullToEmpty(dr2("detail_id"))
                pat_balance2 = decNullToZero(dr2("pat_balance"))

                ' Once the credit is spent, the remaining rows are read but left unchanged.
                If pat_balance > 0 Then
                    If pat_balance2 >= pat_balance Then
                        pat_balance2 = pat_balance2 - pat_balance
                        sSQL = "update patient_payment_detail set pat_balance = " + pat_balance2.ToString + ", pat_payments = pat_payments + " + pat_balance.ToString
                        sSQL += " where payment_id = " + payment_id2.ToString + " and detail_id = " + detail_id2.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)
                        pat_balance = 0
                    Else
                        sSQL = "update patient_payment_detail set pat_balance = 0, pat_payments = pat_payments + " + pat_balance2.ToString
                        sSQL += " where payment_id = " + payment_id2.ToString + " and detail_id = " + detail_id2.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)
                        pat_balance = pat_balance - pat_balance2
                    End If
                End If

            End While
            dr2.Close()

            ' Amount used = start minus remainder. Both values are negated back, so the credit
            ' line keeps any unspent part as a negative balance and records the used part as
            ' negative payments.
            dBalanceToReturn = dAmt - pat_balance
            pat_balance = pat_balance * -1
            dBalanceToReturn = dBalanceToReturn * -1



            sSQL = "update patient_payment_detail set pat_balance = " + pat_balance.ToString + ", pat_payments = pat_payments + " + dBalanceToReturn.ToString
            sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
            dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)


        End While
        dr.Close()

    End Sub

    Private Sub CatchMembershipsAndCrossCasePayments(ByVal Caller As Integer)
        Dim dr As SqlDataReader
        Dim prepaid_credit_case_id As Integer
        Dim sSQL As String

        ' The value read is a count of the patient's treat-as-prepaid memberships, not a case id;
        ' only whether it is above 0 matters.
        sSQL = "select count(*) from patient_membership a, membership b where a.membership_id = b.membership_id and treat_as_prepaid = 'Y' and patient_id = " + _PatientId.ToString
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        Do While dr.Read
            prepaid_credit_case_id = intNullToEmpty(dr(0))
        Loop
        dr.Close()


        ' There is nothing to do without a prepaid membership or an include-also case.
        If prepaid_credit_case_id = 0 And Me.cmbIncludeAlsoCase.Text = "" Then Exit Sub

        If prepaid_credit_case_id > 0 Then

            ' put all prepaid_credit items on the memberships balance
            ' we are going to change the balance on the prepaid_credit 
            sSQL = "update patient_payment_detail set "
            sSQL += " unused_payment_amt = amt "
            ' Case 0 payment lines other than Prepaid Credit become fully unused again, so the
            ' apply call below can spend them.
            sSQL += " where cpt_code_id = 0 and units = 0 and description != 'Prepaid Credit' and payment_id in ( "
            sSQL += " select payment_id from patient_payment "
            sSQL += " where reversed is null and case_id = 0 and patient_id = " + _PatientId.ToString
            sSQL += " )"
            dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL)

            sSQL = "update patient_payment_detail set pat_balance = total_amt, pat_due_amt = total_amt, pat_payments = 0 "
            ' Case 0 charges, and cpt_code_id -1 lines with a positive total, owe their full total
            ' again with payments cleared, so the credit is reapplied from scratch.
            sSQL += " where (cpt_code_id > 0 or (cpt_code_id = -1 and total_amt > 0)) and payment_id in ( "
            sSQL += " select payment_id from patient_payment "
            sSQL += " where reversed is null and case_id = 0 and patient_id = " + _PatientId.ToString
            sSQL += " )"
            dbHelper.ExecuteNonQuery(gDBConnection2, CommandType.Text, sSQL)

        End If

        ' With PrepaidCredit True, case 0 payments join the sources. Logging is on, so each amount
        ' applied is written as a PatientPayment distribution row.
        ApplyUnusedMembershipPaymentToPatientResponsibility(_PatientId, _CaseId, True, True, 0, False)
        If Me.cmbIncludeAlsoCase.Text <> "" Then
            ' The include-also case is processed twice: first with its own and case 0 rows, then
            ' with AllPayments, which also unions in the rows of the form's current _CaseId.
            Dim include_case_id As Integer = CType(aCaseId(cmbIncludeAlsoCase.SelectedIndex), Integer)
            ApplyUnusedMembershipPaymentToPatientResponsibility(_PatientId, include_case_id, True, True, 0, False)
            ApplyUnusedMembershipPaymentToPatientResponsibility(_PatientId, include_case_id, True, True, 0, True)

        End If

    End Sub

    Private Sub UpdateNullCaseToZero(ByVal PatientId As Integer)
        Dim sSQL As String

        sSQL = "update patient_payment set case_id = 0 where case_id is null and patient_id = " + PatientId.ToString
        dbHelper.ExecuteNonQuery(gDBConnection2, CommandType.Text, sSQL)
    End Sub


    ''' <summary>
    ''' For each payment line with unused_payment_amt &gt; 0, oldest first, spends that amount on
    ''' positive patient balances in date order, and can log each application. It then updates
    ''' claims for every payment touched so far and stores what is left unused. Sources are CaseId,
    ''' case 0 when PrepaidCredit is set, and _CaseId when AllPayments is set. Targets are CaseId
    ''' and case 0, plus _CaseId when AllPayments is set.
    ''' </summary>
    Private Sub ApplyUnusedMembershipPaymentToPatientResponsibility(ByVal PatientId As Integer, ByVal CaseId As Integer, ByVal IncludeTransactionLogging As Boolean, ByVal PrepaidCredit As Boolean, ByVal PaymentId As Integer, ByVal AllPayments As Boolean)
        Dim aPayments As New ArrayList
        Dim sSQL As String
        Dim dr As SqlDataReader
        Dim dr2 As SqlDataReader
        Dim unused_payment_amt As Decimal
        Dim payment_dt As Date
        Dim payment_id As Integer
        Dim detail_id As Integer
        Dim payment_id2 As Integer
        Dim detail_id2 As Integer
        Dim balance_to_use As Decimal
        Dim pat_balance As Decimal
        Dim cpt_code As String
        Dim balance_used As Decimal
        Dim claim_id As Integer
        Dim Y As Integer

        sSQL = "select a.payment_id, detail_id, unused_payment_amt, payment_dt "
        sSQL += " from patient_payment a, patient_payment_detail b "
        sSQL += " where a.patient_id = " + PatientId.ToString + " and a.case_id = " + CaseId.ToString
        ' calc_level > 0 limits the sources to payments marked by the recalculation routines.
        sSQL += " and a.payment_id = b.payment_id and b.unused_payment_amt > 0 and a.calc_level > 0 and a.reversed is null "
        If PaymentId > 0 Then
            ' A specific PaymentId narrows the sources only under the Default or Current posting
            ' order; every caller in this form passes 0.
            If gPatientPaymentPostingOrder = "Default" Or gPatientPaymentPostingOrder = "Current" Then
                sSQL += " and a.payment_id = " + PaymentId.ToString
            End If
        End If
        If PrepaidCredit Then
            sSQL += " union all "
            sSQL += "select a.payment_id, detail_id, unused_payment_amt, payment_dt "
            sSQL += " from patient_payment a, patient_payment_detail b "
            sSQL += " where a.patient_id = " + PatientId.ToString + " and a.case_id = 0 "
            sSQL += " and a.payment_id = b.payment_id and b.unused_payment_amt > 0 and a.calc_level > 0 and a.reversed is null "
            If PaymentId > 0 Then
                If gPatientPaymentPostingOrder = "Default" Or gPatientPaymentPostingOrder = "Current" Then
                    sSQL += " and a.payment_id = " + PaymentId.ToString
                End If
            End If
        End If

        If AllPayments Then
            ' then apply all unused payments to anyother prepaid credit charges
            sSQL += " union all "
            sSQL += "select a.payment_id, detail_id, unused_payment_amt, payment_dt "
            sSQL += " from patient_payment a, patient_payment_detail b "
            ' Uses the _CaseId field, not the CaseId parameter, so with AllPayments the form's
            ' current case also feeds the include-also case.
            sSQL += " where a.patient_id = " + PatientId.ToString + " and a.case_id = " + _CaseId.ToString
            sSQL += " and a.payment_id = b.payment_id and b.unused_payment_amt > 0 and a.calc_level > 0 and a.reversed is null "
            If PaymentId > 0 Then
                If gPatientPaymentPostingOrder = "Default" Or gPatientPaymentPostingOrder = "Current" Then
                    sSQL += " and a.payment_id = " + PaymentId.ToString
                End If
            End If
        End If

        sSQL += " order by payment_dt,detail_id "
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        While dr.Read
            payment_id = intNullToEmpty(dr("payment_id"))
            detail_id = intNullToEmpty(dr("detail_id"))
            unused_payment_amt = decNullToZero(dr("unused_payment_amt"))
            payment_dt = dtNullToEmpty(dr("payment_dt"))

            balance_to_use = unused_payment_amt

            ' Target balances are queried again for each source line, so they include amounts
            ' already applied from earlier sources.
            sSQL = " SELECT a.payment_id, b.detail_id, a.payment_dt, b.pat_balance, c.cpt_code "
            sSQL += " FROM patient_payment a "
            sSQL += " INNER JOIN patient_payment_detail b ON a.payment_id = b.payment_id "
            sSQL += " LEFT OUTER JOIN cpt_codes c ON b.cpt_code_id = c.cpt_code_id "
            sSQL += " WHERE a.patient_id = " + PatientId.ToString
            sSQL += " AND a.case_id = " + CaseId.ToString
            sSQL += " AND b.pat_balance > 0 AND a.calc_level > 0 AND a.reversed IS NULL "

            sSQL += " union all "
            sSQL += " SELECT a.payment_id, b.detail_id, a.payment_dt, b.pat_balance, c.cpt_code "
            sSQL += " FROM patient_payment a "
            sSQL += " INNER JOIN patient_payment_detail b ON a.payment_id = b.payment_id "
            sSQL += " LEFT OUTER JOIN cpt_codes c ON b.cpt_code_id = c.cpt_code_id "
            If PaymentId > 0 Then
                If gPatientPaymentPostingOrder = "Default" Then
                    sSQL += " and c.type = 'Other' "
                End If
            End If

            sSQL += " WHERE a.patient_id = " + PatientId.ToString + " and a.case_id = 0 "
            sSQL += " AND b.pat_balance > 0 AND a.calc_level > 0 AND a.reversed IS NULL "
            If PaymentId > 0 Then
                If gPatientPaymentPostingOrder = "Default" Then
                    sSQL += " and a.payment_id = " + PaymentId.ToString
                Else
                    If gPatientPaymentPostingOrder = "Current" Then
                        sSQL += " and a.payment_id = " + PaymentId.ToString
                    End If

                End If
            End If
            If AllPayments Then
                sSQL += " union all "
                sSQL += " SELECT a.payment_id, b.detail_id, a.payment_dt, b.pat_balance, c.cpt_code "
                sSQL += " FROM patient_payment a "
                sSQL += " INNER JOIN patient_payment_detail b ON a.payment_id = b.payment_id "
                sSQL += " LEFT OUTER JOIN cpt_codes c ON b.cpt_code_id = c.cpt_code_id "
                sSQL += " WHERE a.patient_id = " + PatientId.ToString
                sSQL += " AND a.case_id = " + _CaseId.ToString
                sSQL += " AND b.pat_balance > 0 AND a.calc_level > 0 AND a.reversed IS NULL "
            End If

            sSQL += " order by payment_dt,detail_id "
            dr2 = dbHelper.ExecuteReader(gDBConnection2, CommandType.Text, sSQL)
            While dr2.Read
                payment_id2 = intNullToEmpty(dr2("payment_id"))
                detail_id2 = intNullToEmpty(dr2("detail_id"))
                pat_balance = decNullToZero(dr2("pat_balance"))
                cpt_code = sNullToEmpty(dr2("cpt_code"))
                ' catch the product ids.
                If Not aPayments.Contains(payment_id2) Then
                    ' Every payment read as a target is recorded, whether or not any amount was
                    ' applied to it; the list is not cleared between source lines.
                    aPayments.Add(payment_id2)
                End If

                If balance_to_use > 0 Then
                    ' Amounts are applied greedily in date order: unused 50 against balances 30
                    ' then 40 gives 0 (30 used) and 20 (20 used), leaving 0 unused.
                    If pat_balance < balance_to_use Then
                        balance_used = pat_balance
                        balance_to_use = balance_to_use - pat_balance
                        pat_balance = 0
                    Else
                        balance_used = balance_to_use
                        pat_balance = pat_balance - balance_to_use
                        balance_to_use = 0
                    End If
                    sSQL = "update patient_payment_detail "
                    sSQL += " set pat_balance = " + pat_balance.ToString
                    sSQL += ", pat_payments = pat_payments + " + balance_used.ToString
                    sSQL += " where payment_id = " + payment_id2.ToString + " and detail_id = " + detail_id2.ToString
                    dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)

                    If IncludeTransactionLogging Then
                        ' The new distribution id is computed as max + 1 in the same batch as the
                        ' insert, starting from 1 on an empty table.
                        sSQL = "declare @nInsurancePaymentDistribId int"
                        sSQL += " select @nInsurancePaymentDistribId = max(insurance_payment_distrib_id) from insurance_payment_distribution"
                        sSQL += " if @nInsurancePaymentDistribId is null select @nInsurancePaymentDistribId = 0 "
                        sSQL += " select @nInsurancePaymentDistribId = @nInsurancePaymentDistribId + 1 "

                        ' distrib_dt is the source payment's date cut to yyyy-MM-dd from the "u"
                        ' format. orig_payment_id and orig_detail_id record the source line, and
                        ' apostrophes in the code are doubled for the SQL literal.
                        sSQL += " insert into insurance_payment_distribution(insurance_payment_distrib_id,insurance_payment_id,claim_id, payment_id, detail_id, distrib_dt,trans_amt,trans_code, create_employee_id,description, create_dt,orig_payment_id,orig_detail_id,cpt_code)" _
                        & " values (" _
                        & " @nInsurancePaymentDistribId, 0, 0," + payment_id2.ToString + "," + detail_id2.ToString _
                        & ",'" + payment_dt.ToString("u").Substring(0, 10) + "'" _
                        & "," + balance_used.ToString + ",'" + "PatientPayment" + "'" _
                        & "," + gnEmployeeId.ToString + ",''" _
                        & ",dbo.offsetdate(" + gTimeOffset.ToString + ")," _
                        & payment_id.ToString + "," + detail_id.ToString + ",'" + cpt_code.Replace("'", "''") + "')"
                        dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)
                    End If
                End If
            End While
            dr2.Close()

            ' Y is reset for each unused payment, so each touched payment's claim is
            ' recalculated after every unused payment. Only the first claim linked to a payment is updated.
            Y = 0
            ' Claims are looked up for each payment in aPayments; a payment with no link, or a
            ' claim id of 0, is skipped.
            While Y < aPayments.Count
                payment_id2 = CType(aPayments(Y), Integer)
                claim_id = 0
                sSQL = "select claim_id from patient_claims_payments where payment_id = " + payment_id2.ToString
                dr2 = dbHelper.ExecuteReader(gDBConnection2, CommandType.Text, sSQL)
                If dr2.Read Then
                    claim_id = intNullToEmpty(dr2("claim_id"))
                End If
                dr2.Close()
                If claim_id > 0 Then
                    UpdateClaimBalances(claim_id)
                End If
                Y = Y + 1
            End While

            ' balance_to_use starts above 0 and never goes below it, so the remainder is always
            ' written back; a fully spent source gets 0.
            If balance_to_use >= 0 Then
                sSQL = "update patient_payment_detail set unused_payment_amt = " + balance_to_use.ToString
                sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                dbHelper.ExecuteNonQuery(gDBConnection2, CommandType.Text, sSQL)
            End If

        End While
        dr.Close()

    End Sub

    ''' <summary>
    ''' Zeroes the patient, insurance and unused amounts on the detail lines of the patient's
    ''' payments, or of one case when _CaseId &gt; 0. Due amounts and payment totals are left as
    ''' they are. On the BalanceIsZero path _CaseId is 0, so every case is cleared.
    ''' </summary>
    Private Sub UpdateBalancesToZero()
        Dim sSQL As String

        sSQL = "update patient_payment_detail set "
        sSQL += " pat_balance = 0, ins_balance = 0, unused_payment_amt = 0"
        sSQL += " where payment_id in ( "
        sSQL += " select payment_id from patient_payment "
        sSQL += " where patient_id = " + _PatientId.ToString
        If _CaseId > 0 Then
            sSQL += " and case_id = " + _CaseId.ToString
        End If
        sSQL += ")"
        dbHelper.ExecuteNonQuery(gDBConnection2, CommandType.Text, sSQL)
    End Sub

    ''' <summary>
    ''' Takes back patient payments worth a negative amount, moving the value from pat_payments into
    ''' pat_balance. It starts with the lines of PaymentId, then goes on to any line in the case
    ''' that still has payments. Example: negatives totalling -40 against lines with payments of 25
    ''' and 30 take 25 from the first and 15 from the second.
    ''' </summary>
    Private Sub ApplyNegativePatientPaymentToPatientResponsibility(ByVal PatientId As Integer, ByVal CaseId As Integer, ByVal PaymentId As Integer, ByVal DetailId As Integer, ByVal Amt As Decimal)
        Dim ApplyFromPaymentId As Integer
        Dim nBalanceToUse As Decimal
        Dim dr As SqlDataReader
        Dim nPayments As Decimal
        Dim nBalanceUsed As Decimal
        Dim payment_id As Integer
        Dim detail_id As Integer
        Dim sSQL As String


        ' I want to check if all the amounts are greater than 0.  Sometimes the prepayments pay off the patient balances and create a negative balance on the charge.
        ' I am not worried about whether there are other prepayment methods used for additional charges,then we have to add logic.
        ' I just want to use what we already have and this should work for most cases.

        ' if Amt is 0 the we need to get the amount because that means they want to catch negative prepayments of all the case.
        If Amt = 0 Then
            ' Only payment lines (cpt_code_id 0) with a negative amount on unreversed payments are
            ' summed; when there are none, Amt stays at the sum's converted value.
            sSQL = "select sum(b.amt) from patient_payment a, patient_payment_detail b where b.amt < 0 and cpt_code_id = 0 "
            sSQL += " and reversed is null and a.payment_id = b.payment_id and a.patient_id = " + PatientId.ToString + " and a.case_id = " + CaseId.ToString
            dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
            While dr.Read
                Amt = decNullToZero(dr(0))
            End While
            dr.Close()
        End If

        ' The amount is made positive; if it is 0 or less, neither loop changes anything.
        nBalanceToUse = Amt * -1


        ApplyFromPaymentId = PaymentId

        sSQL = "select detail_id, b.pat_balance, b.pat_due_amt, b.pat_payments "
        sSQL += " from patient_payment a, patient_payment_detail b"
        sSQL += " where a.payment_id = b.payment_id and a.patient_id = " + PatientId.ToString
        ' With PaymentId 0, as every caller in this form passes, this pass looks for payment_id 0.
        sSQL += " and b.pat_payments > 0 and a.payment_id = " + ApplyFromPaymentId.ToString
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        While dr.Read
            detail_id = intNullToEmpty(dr("detail_id"))
            nPayments = decNullToZero(dr("pat_payments"))
            If nBalanceToUse > 0 Then
                If nPayments >= nBalanceToUse Then
                    nBalanceUsed = nBalanceToUse
                    nBalanceToUse = 0
                    sSQL = "update patient_payment_detail set "
                    sSQL += " pat_balance = pat_balance + " + nBalanceUsed.ToString
                    sSQL += ", pat_payments = pat_payments - " + nBalanceUsed.ToString
                    sSQL += " where payment_id = " + ApplyFromPaymentId.ToString + " and detail_id = " + detail_id.ToString
                    dbHelper.ExecuteNonQuery(gDBConnection2, CommandType.Text, sSQL)
                Else
                    nBalanceUsed = nPayments
                    nBalanceToUse = nBalanceToUse - nPayments
                    sSQL = "update patient_payment_detail set "
                    sSQL += " pat_balance = pat_balance + " + nBalanceUsed.ToString
                    sSQL += ", pat_payments = pat_payments - " + nBalanceUsed.ToString
                    sSQL += " where payment_id = " + ApplyFromPaymentId.ToString + " and detail_id = " + detail_id.ToString
                    dbHelper.ExecuteNonQuery(gDBConnection2, CommandType.Text, sSQL)

                End If
            End If
        End While
        dr.Close()

        ' Any remainder is taken from lines across the whole case that still carry patient
        ' payments.
        If nBalanceToUse > 0 Then
            sSQL = "select detail_id, b.payment_id, b.pat_balance, b.pat_due_amt, b.pat_payments "
            sSQL += " from patient_payment a, patient_payment_detail b"
            sSQL += " where a.payment_id = b.payment_id "
            sSQL += " and b.pat_payments > 0 and a.patient_id = " + PatientId.ToString
            sSQL += " and a.case_id = " + CaseId.ToString
            dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
            While dr.Read
                payment_id = intNullToEmpty(dr("payment_id"))
                detail_id = intNullToEmpty(dr("detail_id"))
                nPayments = decNullToZero(dr("pat_payments"))
                If nBalanceToUse > 0 Then
                    If nPayments >= nBalanceToUse Then
                        nBalanceUsed = nBalanceToUse
                        nBalanceToUse = 0
                        sSQL = "update patient_payment_detail set "
                        sSQL += " pat_balance = pat_balance + " + nBalanceUsed.ToString
                        sSQL += ", pat_payments = pat_payments - " + nBalanceUsed.ToString
                        sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection2, CommandType.Text, sSQL)
                    Else
                        nBalanceUsed = nPayments
                        nBalanceToUse = nBalanceToUse - nPayments
                        sSQL = "update patient_payment_detail set "
                        sSQL += " pat_balance = pat_balance + " + nBalanceUsed.ToString
                        sSQL += ", pat_payments = pat_payments - " + nBalanceUsed.ToString
                        sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection2, CommandType.Text, sSQL)

                    End If
                End If
            End While
            dr.Close()
        End If


    End Sub

    ''' <summary>
    ''' Corrects charge lines whose ins_balance went negative during the distribution replay,
    ''' following the cmbExtraAdjustment choice. Options 1 and 2 act on the newest primary or
    ''' secondary adjustment for the line. Option 1 reverses it into ins_balance and deletes it;
    ''' option 2 moves its amount from the patient side to ins_balance. Options 3 and 4 recompute
    ''' the remainder from the line's totals.
    ''' </summary>
    Private Sub CatchNegativeInsuranceBalances()
        Dim sSQL As String
        Dim dr As SqlDataReader
        Dim payment_id As Integer
        Dim detail_id As Integer
        Dim ins_balance As Decimal
        Dim pat_balance As Decimal
        Dim pat_payments As Decimal
        Dim pat_due_amt As Decimal
        Dim ins_writeoff As Decimal
        Dim whole_ins_amt As Decimal
        Dim ins_payments As Decimal
        Dim writeoff As Decimal
        Dim total_amt As Decimal
        Dim total_pat_amts As Decimal
        Dim patient_responsibility As Decimal
        Dim difference As Decimal
        Dim dr2 As SqlDataReader
        Dim trans_amt As Decimal
        Dim insurance_payment_distrib_id As Integer

        ' A blank choice skips all corrections.
        If cmbExtraAdjustment.Text.Trim = "" Then Exit Sub


        ' apply a negataive ins balance to the total amount and use any payments or adjustments to it.

        ' catch all balances that are negative
        sSQL = "select payment_id, detail_id, cpt_code_id, description, ins_balance, pat_balance, pat_due_amt, pat_payments, ins_payments, adjust_writeoff, writeoff, total_amt "
        ' Only unreversed, non-membership charge lines of the current case with a negative
        ' insurance balance are read.
        sSQL += " from patient_payment_detail a "
        sSQL += " where payment_id in ( "
        sSQL += " select payment_id from patient_payment where patient_id = " + _PatientId.ToString
        sSQL += " and case_id = " + _CaseId.ToString
        sSQL += " and reversed is null and membership_payment is null ) "
        sSQL += " and ins_balance < 0 and cpt_code_id > 0 "

        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL)
        While dr.Read
            payment_id = intNullToEmpty(dr("payment_id"))
            detail_id = intNullToEmpty(dr("detail_id"))
            ins_balance = decNullToZero(dr("ins_balance"))
            pat_balance = decNullToZero(dr("pat_balance"))
            ins_payments = decNullToZero(dr("ins_payments"))
            pat_payments = decNullToZero(dr("pat_payments"))
            pat_due_amt = decNullToZero(dr("pat_due_amt"))
            ins_writeoff = decNullToZero(dr("adjust_writeoff"))
            writeoff = decNullToZero(dr("writeoff"))
            total_amt = decNullToZero(dr("total_amt"))

            ' ins_balance now holds the positive overshoot.
            ins_balance = ins_balance * -1
            whole_ins_amt = ins_balance

            If cmbExtraAdjustment.Text = "1. Balances belong to Patient (extra adjustment was accidentally applied)" Or
               cmbExtraAdjustment.Text = "2. Adjustments were correct  (patient does not owe)" Then

                ' get the last insurance adjustment and add it to the ins_balance up to the total amount to balance out the ins_balance
                sSQL = "select insurance_payment_distrib_id, trans_amt, payment_id, detail_id "
                ' Only the first row matters: order by 1 desc returns the highest distribution id
                ' first.
                sSQL += " from insurance_payment_distribution a "
                sSQL += " where payment_id = " + payment_id.ToString
                sSQL += " and detail_id = " + detail_id.ToString
                sSQL += " and trans_code in ('PrimInsAdjust','SecInsAdjust') order by 1 desc"
                dr2 = dbHelper.ExecuteReader(gDBConnection2, CommandType.Text, sSQL)
                If dr2.Read Then
                    insurance_payment_distrib_id = intNullToEmpty(dr2("insurance_payment_distrib_id"))
                    trans_amt = decNullToZero(dr2("trans_amt"))
                    ' The ids come again from the outer row and match the values already held.
                    payment_id = intNullToEmpty(dr("payment_id"))
                    detail_id = intNullToEmpty(dr("detail_id"))
                    If cmbExtraAdjustment.Text = "1. Balances belong to Patient (extra adjustment was accidentally applied)" Then

                        ' Example: ins_balance -15 with a last adjustment of 15 gives ins_balance
                        ' 0 and adjust_writeoff lowered by 15; the deleted row is then no longer
                        ' replayed by later recalculations.
                        sSQL = "update patient_payment_detail set ins_balance = ins_balance + " + trans_amt.ToString + ", adjust_writeoff = adjust_writeoff - " + trans_amt.ToString
                        sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)

                        sSQL = "delete from insurance_payment_distribution where insurance_payment_distrib_id = " + insurance_payment_distrib_id.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)

                    Else
                        ' Option 2 keeps the adjustment row and moves its amount off the patient:
                        ' pat_balance and pat_due_amt drop by it, and ins_balance rises by it.
                        sSQL = "update patient_payment_detail set pat_balance = pat_balance - " + trans_amt.ToString + ", pat_due_amt = pat_due_amt - " + trans_amt.ToString + ", ins_balance = ins_balance + " + trans_amt.ToString
                        sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)

                    End If
                End If
                dr2.Close()

            Else

                ' we need to transfer the ins balance to the patient.  In these cases the amount is already on the patient but not showing for certain reasons
                ' so we need to back the original amount off the patient and apply it back to the correct balance

                total_pat_amts = pat_balance + pat_payments + ins_payments + ins_writeoff + writeoff

                ' total_pat_amts adds up everything already accounted for on the line, and the
                ' rest of total_amt is the remainder. Example: total 100, pat_balance 0, payments
                ' 10 and 50, adjustments 20 gives a remainder of 20.
                patient_responsibility = total_amt - total_pat_amts
                If patient_responsibility >= 0 Then  ' patient owes all or a portion of this transaction.

                    ' Option 3 adds the remainder to the patient and clears the insurance balance.
                    ' Option 4 sets ins_balance to the remainder and leaves the patient columns
                    ' alone. Any other choice changes nothing here.
                    If cmbExtraAdjustment.Text = "3. Balances belong to Patient (no adjustments involved)" Then
                        ' we are just adjusting the patient balance and assigning payments to the patient
                        sSQL = "update patient_payment_detail set pat_balance = pat_balance + " + patient_responsibility.ToString + ", pat_due_amt = pat_due_amt + " + patient_responsibility.ToString + ", ins_balance = 0 "
                        sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                        dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)
                    Else

                        If cmbExtraAdjustment.Text = "4. Balances belong to Insurance (no adjustments involved)" Then
                            ' need to put all the money back on the insurance.
                            sSQL = "update patient_payment_detail set ins_balance = " + patient_responsibility.ToString
                            sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                            dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)
                        End If
                    End If
                Else
                    ' negative patient_responsibility happens when there is a insurance write off and a payment most likely
                    ' they are trying to put an unnecessary adjustment on the case to make the balance go away
                    ' we have to find that adjustment and knock it off
                    ' the ppdetail ins_balance may be higher than the whole_amt if you want them to owe money.

                    ' this means the patient owes because of the payments.

                    total_pat_amts = pat_payments + ins_payments + ins_writeoff + writeoff
                    ' Retry without pat_balance. Example: total 100, pat_balance 30, pat_payments
                    ' 10, ins_payments 60, adjustments 10 gives -10 on the first test and 20 here,
                    ' with pat_due_amt set to 30. A negative result again leaves the line
                    ' unchanged.
                    patient_responsibility = total_amt - total_pat_amts
                    If patient_responsibility >= 0 Then

                        ' The patient's due amount becomes what was already paid plus the new
                        ' remainder.
                        difference = pat_payments + patient_responsibility

                        If cmbExtraAdjustment.Text = "3. Balances belong to Patient (no adjustments involved)" Then
                            ' we are just adjusting the patient balance and assigning payments to the patient
                            sSQL = "update patient_payment_detail set pat_balance = " + patient_responsibility.ToString + ", pat_due_amt = " + difference.ToString + ", ins_balance = 0 "
                            sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                            dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)
                        Else

                            If cmbExtraAdjustment.Text = "4. Balances belong to Insurance (no adjustments involved)" Then
                                ' need to put all the money back on the insurance.
                                sSQL = "update patient_payment_detail set ins_balance = " + patient_responsibility.ToString
                                sSQL += " , pat_balance = 0, pat_due_amt = pat_payments "
                                sSQL += " where payment_id = " + payment_id.ToString + " and detail_id = " + detail_id.ToString
                                dbHelper.ExecuteNonQuery(gDBConnection3, CommandType.Text, sSQL)
                            End If
                        End If

                    End If


                End If

            End If
        End While
        dr.Close()


    End Sub

    ''' <summary>
    ''' The up and down buttons reorder lvCases, and that order is the order in which
    ''' RecalculateAccountAllCases processes the cases.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        MoveListViewItemUp(lvCases)
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDown.Click
        MoveListViewItemDown(lvCases)
    End Sub

    ''' <summary>
    ''' Moves the first selected item up one place; it does nothing with an empty list, no selection
    ''' or the item already at the top. The same ListViewItem object is reinserted, so its new Index
    ''' reselects it.
    ''' </summary>
    Private Sub MoveListViewItemUp(ByVal _ListView As ListView)
        If (_ListView.Items.Count > 0) Then
            If (_ListView.SelectedItems.Count > 0) Then
                If (_ListView.SelectedItems(0).Index <> 0) Then
                    Dim index As Integer = _ListView.SelectedItems(0).Index
                    Dim _ListViewItem As ListViewItem = _ListView.SelectedItems(0)
                    _ListView.Items.Remove(_ListViewItem)
                    _ListView.Items.Insert(index - 1, _ListViewItem)     ' !!! this command will screw you up if you have any sort order on and the column is an area used to sort !!!
                    _ListView.Focus()
                    _ListView.Items(_ListViewItem.Index).Selected = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of MoveListViewItemUp; the last item cannot move down.
    ''' </summary>
    Private Sub MoveListViewItemDown(ByVal _ListView As ListView)
        If (_ListView.Items.Count > 0) Then
            If (_ListView.SelectedItems.Count > 0) Then
                If (_ListView.SelectedItems(0).Index + 1 <> _ListView.Items.Count) Then
                    Dim index As Integer = _ListView.SelectedItems(0).Index
                    Dim _ListViewItem As ListViewItem = _ListView.SelectedItems(0)
                    _ListView.Items.Remove(_ListViewItem)
                    _ListView.Items.Insert(index + 1, _ListViewItem)     ' !!! this command will screw you up if you have any sort order on and the column is an area used to sort !!!
                    _ListView.Focus()
                    _ListView.Items(_ListViewItem.Index).Selected = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recalculates every listed case in the order shown by pointing _CaseId at each one in turn
    ''' and calling RecalculateAccount. _CaseId is left at the last case afterwards.
    ''' </summary>
    Private Sub RecalculateAccountAllCases()
        'the case listview is in the desired order according to what the user has set at the time.
        Dim nCaseId As Integer
        For Each lvItem As ListViewItem In lvCases.Items
            ' Column 0 holds the case_id text written by loadCases.
            nCaseId = CType(lvItem.Text, Integer)
            _CaseId = nCaseId
            RecalculateAccount()
        Next

        ' treat as prepaid cases should not apply across cases.  Only pay themselves to reset their own balance.
        ApplyUnusedPatientPaymentToPatientResponsibility(_PatientId, 0, True, True, 0)

    End Sub
End Class
