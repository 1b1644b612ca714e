' Builds the patient payment form for two entry paths: paying a single membership bill, or
' entering a charge and payment that may be new, edited or viewed read-only. Both constructors run
' designer setup, add a hidden DetailId column to the payments grid, set the patient id and check
' for a saved card before loading the combo boxes and patient details. The membership path fills
' one billed-code row from the bill query and recalculates totals. The regular path loads
' overrides, categories and membership plan state, then loads an existing payment or defaults, and
' may switch to the plan fee profile when visits remain. Fields such as _FeeProfileId are written
' and then overwritten by later steps, so the order of calls decides their final values.
Imports System.ComponentModel
Imports System.Drawing.Color
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.Win.C1Schedule
Imports Microsoft.Ink
Imports melralin.Solutions.swWindowControls
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper.dbHelper
Imports melralin.solutions.enumerators.swenumerators
Imports melralin.solutions.chirowrite.globals.SchedulerGlobals
Imports melralin.solutions.patient.PatientCase
Imports melralin.solutions.patient.Patients
Imports melralin.solutions.patient.j_copy_steps
Imports melralin.solutions.chirowrite.office
Imports melralin.solutions.swClinicalDecisions
Imports melralin.solutions.swfrmBase.swfrmBase
Imports melralin.solutions.swfrmStandard.frmStandard

Partial Public Class PatientPayment
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

#Region "Declarations"
    Private CategoryId As New ArrayList
    Private CaseId As New ArrayList
    Private InsuranceId As New ArrayList
    ''' <summary>
    ''' Pipe-separated list of unit choices from 1 to 10, ending with a trailing separator.
    ''' </summary>
    Private UnitCount As String = "1|2|3|4|5|6|7|8|9|10|"
    Private PaymentTypes As String = ""
    ''' <summary>
    ''' The four payment lists differ in two ways: the WithPrepaid variants put "Prepaid Credit"
    ''' first, and the Excharge variants replace the individual card brands with a single "Credit"
    ''' entry.
    ''' </summary>
    Private PaymentOptions As String = "Cash|Check|Visa|Mastercard|American Express|Discover|Debit|Care Credit|Discount|Gift Card|WriteOff|Insurance|Copay|Online Payment|Other|Bad Debt|Refund"
    Private PaymentOptionsWithPrepaid As String = "Prepaid Credit|Cash|Check|Visa|Mastercard|American Express|Discover|Debit|Care Credit|Discount|Gift Card|WriteOff|Insurance|Copay|Online Payment|Other|Bad Debt|Refund"
    Private PaymentOptionsExcharge As String = "Cash|Check|Credit|Debit|Care Credit|Discount|Gift Card|WriteOff|Insurance|Copay|Online Payment|Other|Bad Debt|Refund"
    Private PaymentOptionsExchargeWithPrepaid As String = "Prepaid Credit|Cash|Check|Credit|Debit|Care Credit|Discount|Gift Card|WriteOff|Insurance|Copay|Online Payment|Other|Bad Debt|Refund"
    Dim saved_card_xcaccount As String = ""
    Private bLoading As Boolean = True
    Private transactionType As String = "Purchase"
    Private XUserId As String = ""
    Private XPassword As String = ""
    Private _account As New ArrayList 'Holds a list of account type for open transaction
    Private _transactionId As New ArrayList 'Holds a list of salesRequest Transation for open transaction
    Private TransactionComplete As Boolean = False
    Private _EditingTransation As Boolean = False
    Private _AutoAddCopay As Boolean = False
    Private amountPaidCard As Decimal = 0
    Private Force As Boolean = False
    Private is_there_appointments As Boolean = False
    Private usingMembership As Boolean = False
    Private PlanDiscount As String = "Plan Discount"
    Private UsingPlanFeeProfile As Boolean = False
    Private oldpayment As Boolean = False
    Private MembershipPayment As String = False
    Private Charges As New ArrayList

    ' If copay adds to deductible, then it shouldn't reduce the number of visits on the membership
    Private bCopayAddsToDeductible As Boolean = True
    Private aPatientNonStandardMemberships As New ArrayList
    Private aNonStandardMembershipToUpdate As New ArrayList
    Private InsuranceCopayOverrides As New ArrayList
    Private InsuranceDontFileOverrides As New ArrayList
    Private AllowedAmounts As New Hashtable
    Private aPatientMembershipIdsToReverse As New ArrayList
    Private DoNotResetVisitsLeft As String = ""
    Private bColFocusTriggered As Boolean = False
    Private bRefundTransaction As Boolean = False
    Private ScannedNumber As String = ""
    Private bCapturingScan As Boolean = False
    Private DebugString As String = ""
    Public Shared Function IsXCClientRunning() As Integer

    End Function
#End Region

    ''' <summary>
    ''' Opens the form to pay one membership bill; it disables the available-codes grid, add,
    ''' remove, copay and copy-last buttons, and locks the patient name, so only the membership
    ''' charge row is billed.
    ''' </summary>
    Public Sub New(ByVal patientId As Integer, ByVal patientMembershipId As Integer, ByVal membershipBillId As Integer, ByVal amount As Decimal)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        '
        'Code to add new column to the grid
        '
        col = fgPayments.Cols.Add
        col.Name = "DetailId"
        col.Visible = False

        _PatientId = patientId
        'Call up Vpos function
        CheckSavedCreditCard()
        _PatientId = patientId 'again, checksavedredcardsbox might have changed the value
        'Initialize objects
        fgAvailable.Enabled = False
        pbAdd.Enabled = False
        pbRemove.Enabled = False
        pbCopay.Enabled = False
        pbCopyLastCharges.Enabled = False

        MembershipPayment = True

        ' patientMembershipBillId has to be set before AddMembershipCharge, because that method's
        ' query filters on this field and not on its own argument.
        Me.patientMembershipId = patientMembershipId
        patientMembershipBillId = membershipBillId

        cmbFeeProfile.LoadComboBox()
        cmbOffice.LoadComboBox()

        ' Must be set before AddMembershipCharge, which writes this amount as the row price
        ' instead of the bill's amt_due.
        MembershipAmount = amount

        AddMembershipCharge(patientMembershipId)
        GetPatientInfo()
        'Try fix to figure out how many more entries the plan has
        GetPatientMembershipPlanVisitsLeft(patientId)

        txtPatientName.Text = _patientName
        txtPatientName.ReadOnly = True
        txtPatientName.ForeColor = White
        pbPatientSearch.Enabled = False
        bManualSave = True 'prevent save popup
    End Sub

    ''' <summary>
    ''' Replaces the billed-codes grid content with one membership line built from the bill, its
    ''' patient membership and its membership, and sets the fee profile and membership flags from
    ''' the same record.
    ''' </summary>
    Private Sub AddMembershipCharge(ByVal patientMembershipId As Integer)

        RemoveBlankRowFromGrid()

        Dim rw As Row
        Dim line As Integer = 1
        Dim total, subtotal, runningtotal As Decimal

        total = 0 : subtotal = 0 : runningtotal = 0

        ' Keeps header row 0 plus a single data row 1, dropping any earlier lines.
        fgBilledCodes.Rows.Count = 2

        Dim sql As String = "SELECT m.description, pmb.amt_due, m.fee_profile_id, pm.next_payment_dt,treat_as_prepaid, m.billed_every_period, m.billed_every_no FROM membership m, patient_membership pm , patient_membership_bill pmb " & _
            "WHERE pmb.patient_membership_bill_id = " & patientMembershipBillId.ToString() & " and pmb.patient_membership_id = pm.patient_membership_id  and pm.membership_id = m.membership_id "

        Dim dr As SqlClient.SqlDataReader = ExecuteReader(gDBConnection1, CommandType.Text, sql)

        ' Every returned record writes to row 1, so with several records the last one read wins.
        While dr.Read()
            fgBilledCodes(1, 0) = -1
            fgBilledCodes(1, 1) = ""
            fgBilledCodes(1, 2) = ""
            fgBilledCodes(1, 3) = sNullToEmpty(dr("description"))
            ' Quantity 1 and price from MembershipAmount; column 7 copies the price, so the line
            ' total equals the price.
            fgBilledCodes(1, 4) = 1
            fgBilledCodes(1, 5) = MembershipAmount
            fgBilledCodes(1, 7) = fgBilledCodes(1, 5)
            fgBilledCodes(1, 12) = 0.0
            fgBilledCodes(1, "mark") = True
            _FeeProfileId = intNullToEmpty(dr("fee_profile_id"))
            cmbFeeProfile.SelectedValue = _FeeProfileId
            ' A next_payment_dt equal to the default Date value (#12:00:00 AM#) counts as not set,
            ' so MembershipNextPaymentDt becomes False.
            If dtNullToEmpty(dr("next_payment_dt")) = #12:00:00 AM# Then
                MembershipNextPaymentDt = False
            Else
                MembershipNextPaymentDt = True
            End If

            ' Only ever set True here, so a True value from an earlier call is kept when the flag
            ' is not "Y".
            If sNullToEmpty(dr("treat_as_prepaid")) = "Y" Then TreatMembershipAsPrepay = True

            fgBilledCodes(1, "membership_plan") = "Y"

            ' Both parts are needed: a billing period with billed_every_no of 0 does not mark the
            ' membership as recurring.
            If sNullToEmpty(dr("billed_every_period")) <> "" And intNullToEmpty(dr("billed_every_no")) > 0 Then
                MembershipRecurring = True
            End If

        End While
        dr.Close()

        ' line is always 1, so subtotal equals the price in column 5, e.g. 49.00 gives 49.00.
        subtotal = line * CDec(fgBilledCodes(1, 5))
        runningtotal = subtotal + total
        fgBilledCodes(1, 7) = fgBilledCodes(1, 5)

        CalculateTotals()
        'add total row to the bottom of the grid

        rw = fgBilledCodes.Rows.Add()

    End Sub

    ''' <summary>
    ''' Runs the full constructor first, so everything it loads happens before
    ''' EditingCreditCardPayment is set.
    ''' </summary>
    Public Sub New(ByVal pnPatientId As Integer, ByVal pnCaseId As Integer, ByVal pnFeeProfileId As Integer, ByVal pnPaymentId As Integer, ByVal pnAppointmentId As Integer, ByVal pbEditingTransation As Boolean, ByVal pbAutoClickCopay As Boolean, ByVal pbEditingCreditCardPayment As Boolean)
        Me.New(pnPatientId, pnCaseId, pnFeeProfileId, pnPaymentId, pnAppointmentId, pbEditingTransation, pbAutoClickCopay)
        EditingCreditCardPayment = pbEditingCreditCardPayment
    End Sub

    ''' <summary>
    ''' Main constructor for charge entry; pnPaymentId and pbEditingTransation choose between new,
    ''' editable and read-only modes.
    ''' </summary>
    Public Sub New(ByVal pnPatientId As Integer, ByVal pnCaseId As Integer, ByVal pnFeeProfileId As Integer, ByVal pnPaymentId As Integer, ByVal pnAppointmentId As Integer, ByVal pbEditingTransation As Boolean, ByVal pbAutoClickCopay As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        '
        'Code to add new column to the grid
        '
        col = fgPayments.Cols.Add
        col.Name = "DetailId"
        col.Visible = False

        _PatientId = pnPatientId
        'Call up Vpos function
        CheckSavedCreditCard()

        ' Lets the form receive key events before the control that has focus.
        Me.KeyPreview = True
        'Initialize objects
        txtPayment1.ValueIsDbNull = False
        _CaseId = pnCaseId
        _PaymentId = pnPaymentId
        _AppointmentId = pnAppointmentId
        _FeeProfileId = pnFeeProfileId
        _EditingTransation = pbEditingTransation
        _AutoAddCopay = pbAutoClickCopay
        LoadCopayOverrides()
        LoadDontFileOverrides()

        cmbFeeProfile.LoadComboBox()
        cmbOffice.LoadComboBox()

        ' Case and fee profile are preselected only when editing; other modes pick them later.
        If _EditingTransation Then
            cmbCases.SelectedValue = _CaseId
            cmbFeeProfile.SelectedValue = _FeeProfileId
        End If

        LoadCategories()
        GetPatientInfo()
        ' The format adds literal text, so 1234.5 shows as "Copay 1,234.50".
        fgPayments.Styles.Add("Copay")
        fgPayments.Styles("Copay").Format = "Copay #,###.00"
        ' Membership state is gathered before patient details and the payment load, which run
        ' below.
        MembershipPlan()
        txtOutstanding.Value = 0
        txtPayment1.Value = 0
        txtSubTotal.Value = 0
        txtTaxes.Value = 0
        txtTotalDue.Value = 0

        'Get the default patient fee profile first
        If pnPatientId > 0 Then
            LoadPatientDetails(1)
        End If

        ' Editing loads the payment in editable form; a saved payment that is not being edited is
        ' shown read-only with oldpayment True; otherwise defaults are loaded and receipt printing
        ' stays off until a payment exists.
        If _EditingTransation Then
            LoadPayment()
        ElseIf _PaymentId > 0 Then
            oldpayment = True
            LoadPayment()
            ViewOnly()
            pbAdd.Enabled = False
            pbRemove.Enabled = False
            pbCopay.Enabled = False
        Else
            LoadDefaults()
            oldpayment = False
            btnPrintReceipt.Enabled = False
        End If

        ' The fee profile of the appointment's case replaces _FeeProfileId when the appointment is
        ' found; with no match the earlier value stays. The combo box is not changed by this step.
        Dim sql As String
        sql = "select a.start_dt, a.case_id, b.fee_profile_id "
        sql = sql + " from appointments a, cases b "
        sql = sql + " where a.appointment_id = " + _AppointmentId.ToString
        sql = sql + " and a.patient_id = b.patient_id and a.case_id = b.case_id "

        Dim dr As SqlClient.SqlDataReader
        dr = ExecuteReader(gDBConnection1, CommandType.Text, sql)

        If dr.Read Then
            _FeeProfileId = intNullToEmpty(dr("fee_profile_id"))
        End If

        dr.Close()

        ' Only for a new payment, not an edit, with membership in use and visits_left not zero
        ' (negative counts included); the plan fee profile then replaces both the combo and
        ' _FeeProfileId, and the fees are reloaded.
        If usingMembership And Not _EditingTransation And pnPaymentId = 0 Then
            If visits_left <> 0 Then
                UsingPlanFeeProfile = True
                cmbFeeProfile.SelectedValue = plan_fee_profile_id
                _FeeProfileId = plan_fee_profile_id
                LoadFees()
                If plan_fee <> 0 Then
                End If
            End If
        End If

        'Enable the offices combobox for multiple offices
        If gEnableMultiOffice Then
            cmbOffice.SelectedValue = gSystemOfficeId
            cmbOffice.Enabled = False
        ElseIf _EditingTransation Then
            cmbOffice.SelectedValue = _PaymentOfficeId
        ElseIf oldpayment Then
            cmbOffice.SelectedValue = _PaymentOfficeId
            cmbOffice.Enabled = False
        Else
            cmbOffice.SelectedValue = 1
        End If

        ' Copay is added last, after the fee profile and office are final, by running the same
        ' handler as the button.
        If _AutoAddCopay Then
            pbCopay_Click(Me, EventArgs.Empty)
        End If

        bManualSave = True 'prevent save popup
        ' Only shows the button; nothing here hides it when insurance billing is off.
        If gInsuranceBillingEnabled Then
            btnDXPoint.Visible = True
            btnDXPoint.Enabled = True
        End If
        GetXChargeAccount()

        fgAvailable.Focus()

    End Sub
#Region "Patient Membership Plans"
    ''' <summary>
    ''' Fills the membership state that the constructor relies on: active unpaid memberships, plan
    ''' details and non-standard memberships first, a relationship plan only when no membership is
    ''' in use, then whether appointments fall in the current payment period.
    ''' </summary>
    Public Sub MembershipPlan()
        '---------------------------------------------------------------------------------------------------------------------------
        '----This is the first function that is called up when  you are trying to create a new payment from New Charge Screen---

        'This function will call up to see if there are active memberships when not paid, if there aren't then will proceed to query the patient_membership table
        CheckActiveWhenNotPaidMemberships(_PatientId)

        GetPlanInformation(_PatientId)

        GetNonStandardMemberships(_PatientId)

        If Not usingMembership Then
            CheckForRelationshipPlan()
        End If

        Try
            ' Runs only when at least one payment date is set. With only next_payment set, the
            ' window runs from next_payment to tomorrow; otherwise from last_payment to
            ' next_payment. If next_payment was, say, three days ago, the flag is forced False and
            ' countAppointments becomes -1.
            If last_payment <> "#12:00:00 AM#" Or next_payment <> "#12:00:00 AM#" Then
                If last_payment = "#12:00:00 AM#" And next_payment <> "#12:00:00 AM#" Then
                    Dim sRunDate As Date = Today
                    Dim sEndDate As Date = sRunDate.AddDays(1)
                    is_there_appointments = IsThereAppointment(next_payment, sEndDate, _PatientId)
                Else
                    is_there_appointments = IsThereAppointment(last_payment, next_payment, _PatientId)
                    If next_payment < Today Then
                        is_there_appointments = False
                        countAppointments = -1
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub


#End Region


#Region "Variables not yet sorted out"
    Private DebugString2 As String = ""
#End Region

End Class
