' Finishes preparing the patient payment form after it loads: it sets up grid formats and the
' payment date picker, loads fees and the tax rate, then fills the date and charges depending on
' whether an existing transaction is being edited, a finalized payment is reopened, an appointment
' is loaded or a new payment is started. It then works out the current balance by subtracting
' membership dues and, when insurance billing is on, adjusting for insurance, and shows it with
' its sign flipped as an amount due or a credit. The patient balance can replace the total due
' before totals are recalculated. A snapshot of both grids is kept as the audit baseline, and the
' XCharge user and password are read when that integration is enabled.
Imports melralin.solutions.swfrmStandardSave
Imports System
Imports System.Drawing
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports melralin.solutions.swWindowControls
Imports melralin.solutions.globals
Imports melralin.solutions.swdbhelper
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports melralin.solutions.swinkcontrols
Imports melralin.solutions.ComplaintsBuilder
Imports ReportEngine

Partial Public Class PatientPayment
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        Dim CurrentBalance As Decimal
        If gDontDefaultCopay Then bAddedCopayOnceAlready = True

        fgBilledCodes.KeyActionTab = KeyActionEnum.MoveAcrossOut
        fgPayments.KeyActionTab = KeyActionEnum.MoveAcrossOut

        fgBilledCodes.Cols(5).Format = "#,##0.00"
        fgPayments.Cols(1).Format = "#,##0.00"

        Me.ZTableName = "XXX" 'Must set to something other than patient_billing_codes

        dtpPaymentDt.bInitializing = False
        dtpPaymentDt.bStayFalse = False
        dtpPaymentDt.Format = DateTimePickerFormat.Short
        dtpPaymentDt.bSkipValueChangedFormating = True

        If Not gEnableCptCodeColSearch Then
            txtCodeSearch.Visible = False
            txtAltCodeSearch.Visible = False
            txtDescriptionSearch.Visible = False
        End If

        bLoading = False

        LoadFees()

        GetTaxRate()

        ' Only the editing path lets security settings decide whether the date can change; a
        ' reopened finalized payment gets its saved date but keeps the picker's default enabled
        ' state.
        If _EditingTransation Then
            'always load the date that is saved
            dtpPaymentDt.Value = _PaymentDt

            If gSecurityAllowEditTransactionDate Then
                dtpPaymentDt.Enabled = True
            Else
                dtpPaymentDt.Enabled = False
            End If

            CalculateCurrentBalance(_PatientId, CurrentBalance)

        Else
            If _PaymentId > 0 Then
                'must be opening a finalized payment.
                dtpPaymentDt.Value = _PaymentDt
            ElseIf _AppointmentId > 0 Then
                'load appointment info
                LoadAppointmentDetails()

                'First add in all post charges
                LoadChargesFromVisit(1)

                CalculateCurrentBalance(_PatientId, CurrentBalance)
                If gEnablePostProcedureSigning Then
                    If _VisitId > 0 Then
                        pbPostSign.Visible = True
                        pbPostSign.Enabled = False
                    End If
                End If

            Else
                'first add in all post charges
                LoadChargesFromVisit(1)

                CalculateCurrentBalance(_PatientId, CurrentBalance)
            End If
        End If

        CalculatePatientBalance(_PatientId, PatientBal)

        '************************************************
        'NEED TO DEDUCT PAYMENTS DUE EXCLUDING CASH PAYMENTS
        'ALREADY CREDITED
        '************************************************
        CurrentBalance = CurrentBalance - GetMembershipBillDue(_PatientId, 0)

        If gInsuranceBillingEnabled Then
            AdjustBalanceWithInsurance(_PatientId, CurrentBalance)
        End If

        ' The stored balance is negated for display, so -45.00 becomes 45.00 and shows in red as
        ' "Balance Due", while 20.00 becomes -20.00 and shows in green as "Balance Credit"; a zero
        ' balance leaves the label as it is.
        If CurrentBalance <> 0 Then
            CurrentBalance = CurrentBalance * -1
            If CurrentBalance > 0 Then
                lblCurrentBalance.ForeColor = Color.Red
                lblCurrentBalance.Text = "Balance Due: " + CurrentBalance.ToString("c")
            ElseIf CurrentBalance < 0 Then
                lblCurrentBalance.ForeColor = Color.DarkGreen
                lblCurrentBalance.Text = "Balance Credit: " + CurrentBalance.ToString("c")
            End If
        End If

        If PatientBal <> 0 Then
            lblPatientBalance.Text = "Patient Bal: " + PatientBal.ToString("c")

            ' The past-due adjustment rewrites PatientBal itself, so with PatientBal 100, total
            ' due 30 and payment 10 it becomes 100 - (30 - 10) = 80 and the total due is set to
            ' 80.
            If gIncludePastDueInTotalDue And PatientBal > 0 Then
                If txtTotalDue.Value > txtPayment1.Value Then
                    PatientBal = PatientBal - (txtTotalDue.Value - txtPayment1.Value)
                End If

                txtTotalDue.Value = PatientBal

            End If

            ' Totals are recalculated only when a patient balance exists, since only then can the
            ' total due have changed here.
            CalculateTotals()

        End If

        If _EditingTransation Then
            cmbFeeProfile.Enabled = False

            btnPrintReceipt.Enabled = False
            pbUpdate.Visible = True
        End If

        If _CaseOfficeId > 0 Then
            cmbOffice.SelectedValue = _CaseOfficeId
        End If

        If Not gCallFromScheduler Then
            pbCopy.Visible = False
        End If

        GetPrevAppointmentId()

        GetNextAppointmentDate()

        ' The baseline is taken after every loading step so that it holds the charges and payments
        ' as first shown; building it earlier would leave loaded rows out of the comparison.
        PrevAudit = Me.BuildPaymentAudit(fgBilledCodes) & vbCrLf & Me.BuildPaymentAudit(fgPayments)

        ' Credit card payments lock the payments grid and removal unless the always-edit security
        ' setting is on.
        If EditingCreditCardPayment And Not gSecurityAllowEditTransactionsAlways Then
            fgPayments.Enabled = False
            pbRemovePayment.Enabled = False
        End If

        If _PaymentId = 0 And gMergeChargesFromNotes Then
            pbUpdate.Visible = True
        End If
        If gXChargeEnabled Then
            GetXChargeAccount()
        End If

        ' Registers the red style that other code can apply to grid rows whose charges are
        ' invalid, before the form is flagged as fully loaded.
        fgBilledCodes.Styles.Add("InvalidCharge")
        fgBilledCodes.Styles("InvalidCharge").ForeColor = Color.Red
        bLoadComplete = True
    End Function

    Private Sub GetXChargeAccount()
        Dim SQLString As String
        Dim dr As SqlDataReader
        ' Only account row 1 is read; if several rows matched, the last one read would win, and if
        ' none match, the stored user and password stay unchanged.
        SQLString = "SELECT xc_user, xc_password FROM xcharge_account WHERE xcharge_account_id = 1"
        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, SQLString)
        Do While dr.Read
            XUserId = sNullToEmpty(dr("xc_user"))
            XPassword = sNullToEmpty(dr("xc_password"))
        Loop
        dr.Close()
    End Sub


End Class
