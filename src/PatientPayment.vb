' Declares the designer-generated part of a payment form that inherits the standard save form. Its
' state lives in private fields: identifiers for the patient, case, insurance, payment and
' appointment, along with Decimal amounts, dates, and membership counters and flags. Two
' procedures are bound by Declare to a native client library. Each takes a window handle, and one
' also takes a parameter string and a StringBuilder that receives the result. Dispose releases the
' designer's component container and then hands off to the base form.
Imports C1.Win.C1FlexGrid
Imports Melralin.Solutions.swWindowControls
Imports Melralin.Solutions.swfrmStandard
Imports Melralin.Solutions.swglobals
Imports Melralin.Solutions.swClinicalDecisions
Imports System.Runtime.InteropServices
Imports PDFTechLib
Imports Melralin.Solutions.SchedulerGlobals
Imports Melralin.Solutions.ReportEngine
Imports Leszynski.Windows.User
Imports Melralin.Solutions.WorxFlow
Imports Melralin.Solutions.ComplaintsBuilder
Imports Melralin.Solutions.PracticeGlobals
Imports Melralin.Solutions.sws_globals
Imports Melralin.Solutions.OfficeActivities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PatientPayment
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtCodeSearch As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtAltCodeSearch As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtDescriptionSearch As Melralin.Solutions.swWindowControls.swTextBox

    ''' <summary>
    ''' All six identifiers share one Integer declaration, so each reads zero until assigned.
    ''' </summary>
    Private _PatientId, _CaseId, _InsuranceId, _PaymentId, _AppointmentId, _PrevAppointmentId As Integer
    Private _FeeProfileId As Integer
    ''' <summary>
    ''' Rates and money amounts use Decimal rather than floating point, so sums and percentages keep
    ''' exact decimal cents.
    ''' </summary>
    Private _TaxRate As Decimal
    Private _PaymentDt As Date
    Private _InsurCopay As Decimal
    ''' <summary>
    ''' These flags are Strings rather than Booleans and start as Nothing, so any comparison must
    ''' allow for an unset value.
    ''' </summary>
    Private _InsurPayType, _CopayIsMaxAmt As String
    Private _InsurCoveragePercent As Decimal
    Private _TotalInsuranceAmtDue, _TotalNonInsuranceAmtDue As Decimal
    Private _PatientDeductible As Decimal
    Private _DeductibleUsedSoFar As Decimal
    Private _DeductibleStartDt As Date
    Private _DeductibleMet As Boolean
    Private _VisitId, _PaymentOfficeId As Integer
    Private _CaseOfficeId As Integer
    Public Event Populate As PopulateEventHandler
    Friend WithEvents btnShowCode As Melralin.Solutions.swWindowControls.swButtonGeneric
    Private bLoadComplete As Boolean

    '-----------------------------
    Public Declare Sub XC_eXpressLink Lib "XCClient.dll" (ByVal hHandle As IntPtr, ByVal Parameters As String, ByVal Result As System.Text.StringBuilder)

    '-----------------------------
    Public Declare Sub XC_Setup Lib "XCClient.dll" (ByVal hHandle As IntPtr)
    '-----------------------------

    Private receiptNo As String             'Added 5/18/18

    ''' <summary>
    ''' This amount is held as a String, so arithmetic on it needs a parse that can fail on
    ''' non-numeric text.
    ''' </summary>
    Private _AmountApproved As String       'Added 5/23/18
    Private balance As String               'Added 8/27/18

    'Table cpi_patient_membership
    Private last_payment As DateTime        'Added 10/4/18
    ''' <summary>
    ''' DateTime fields that are never assigned hold DateTime.MinValue.
    ''' </summary>
    Private next_payment As DateTime        'Added 10/4/18
    Private start_date As DateTime          'Added 10/4/18
    Private visits_allowed As Integer       'Added 10/9/18
    Private countAppointments As Integer    'Added 10/9/18
    Private plan_fee_profile_id As Integer  'Added 10/10/18
    Private plan_fee As Decimal             'Added 10/10/18
    Private visits_left As Integer          'Added 10/4/18
    Private membership_bonus As Integer
    Private patient_membership_id As Integer 'Added /11/19/18

    Private include_relationships As String 'Added 11/29/19

    Private _email_address As String
    Private _patientName As String

    'Added 1/8/20
    Private MembershipRecurring As Boolean 'Added 10/8/19
    Private patientMembershipId As Integer
    Private patientMembershipBillId As Integer
    ''' <summary>
    ''' Despite its name, this field is a Boolean flag, not a date.
    ''' </summary>
    Private MembershipNextPaymentDt As Boolean  'Added 11/18/19

    Private PrevAudit, PaymentAudit As String
    Private TempCheckNumber As String
    Private DiagnosisPointersUpdated As Boolean 'Added 2/13/21
    Private ChargesToDeleteFromVisit As String 'Added 11/16/21
    Private TreatMembershipAsPrepay As Boolean  'Added 8/8/22
    Private bAddedCopayOnceAlready As Boolean   'Added 6/26/23

    Private PatientBal As Decimal               'Added 10/21/23
    Private MembershipAmount As Decimal
    ''' <summary>
    ''' These Public fields can be read or set directly by code outside the form, unlike the private
    ''' state above.
    ''' </summary>
    Public EditingCreditCardPayment As Boolean
    Public ClaimGenerated As String
    Private col As Column

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form's Dispose runs even if releasing the components
        ' throws.
        Try
            ' Components are released only on an explicit dispose, not during finalization, and
            ' only when the designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
