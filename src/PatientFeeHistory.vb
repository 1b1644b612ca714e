' Declares a Windows form built on swfrmStandard: its grids, date pickers, combo boxes, numeric
' total boxes, buttons and context menus, plus form-level state fields and two entry points into a
' native library. Controls are declared WithEvents so handler methods can bind to them with
' Handles clauses. Dispose releases the component container and then always passes control to the
' base form's Dispose.
Imports Melralin.SQLEnvironment
Imports C1.Win.C1FlexGrid
Imports Melralin.Solutions.swWindowControls
Imports Melralin.Solutions.swGlobals
Imports Melralin.Solutions.swGlobals.modGlobalFunctions
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports SchedulerShared.SchedulerShared
Imports Melralin.Solutions.chirowrite.diagnosis

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PatientFeeHistory
    Inherits Melralin.Solutions.swfrmStandard.swfrmStandard

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents is what lets a method subscribe to a control's events through a Handles clause;
    ''' reassigning one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgFeeHistory As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbViewDetails As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents pbNew As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents gbDateCriteria As Melralin.Solutions.swWindowControls.swGroupBox
    Friend WithEvents dtpFromDate As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents dtpToDate As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents lblTo As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents lblFrom As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cbUseDates As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents pbRefresh As Melralin.Solutions.swWindowControls.swButton
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtTotalDue As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtTotalPaid As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblTotalPaid As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtTotalBalance As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblOutstanding As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents pbViewAppointments As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents pbPrintHistory As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents pbPrintAllReceipt As Melralin.Solutions.swWindowControls.swButtonGeneric
    ''' <summary>
    ''' Context menus hold the MenuItem fields that follow; the form attaches each menu to a
    ''' control, so its items appear when that control is right-clicked.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents miReverseTransaction As System.Windows.Forms.MenuItem
    Friend WithEvents cbIncludeReversed As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents miReturnItem As System.Windows.Forms.MenuItem
    Friend WithEvents cmbCases As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel5 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents miEditTransaction As System.Windows.Forms.MenuItem
    Friend WithEvents txtInsOwes As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblInsOwes As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtPatientOwes As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblPatientOwes As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbFilter As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents lblInsTrans As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel127 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents miDiagnosisPointing As System.Windows.Forms.MenuItem
    Friend WithEvents cbReverseOrder As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents txtOtherBalance As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents lblOther As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents miAdjustAllocated As System.Windows.Forms.MenuItem
    Friend WithEvents pbCreatePastDueStatment As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents pbUpdateBalances As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents miPrintPaymentsReceipt As System.Windows.Forms.MenuItem
    Friend WithEvents mmuPatBalToZero As System.Windows.Forms.MenuItem
    Friend WithEvents mmuInsBalToZero As System.Windows.Forms.MenuItem
    Friend WithEvents miMembershipPrepaid As System.Windows.Forms.MenuItem
    Friend WithEvents miSwapPatientBalTiIns As System.Windows.Forms.MenuItem
    Friend WithEvents miReverseTransWithinClaim As System.Windows.Forms.MenuItem
    Friend WithEvents miShowDistribution As System.Windows.Forms.MenuItem
    Friend WithEvents fgDistribution As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
    Friend WithEvents miCreatePastDueNotice As System.Windows.Forms.MenuItem
    Friend WithEvents miCreatePastDueStatement As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu3 As System.Windows.Forms.ContextMenu
    Friend WithEvents miDeleteAdjustment As System.Windows.Forms.MenuItem


    ''' <summary>
    ''' Integer fields start at 0 until assigned, so code reading them before they are set sees 0
    ''' rather than a missing value.
    ''' </summary>
    Private _PatientId As Integer
    Private _AppointmentCaseId As Integer
    ''' <summary>
    ''' Dim at class level declares a Private field, the same as the Private fields around it.
    ''' </summary>
    Dim xUserId As String
    Dim XPassword As String

    ''' <summary>
    ''' ArrayList is untyped, so each entry comes back as Object and must be converted to Integer
    ''' before it is used as an ID.
    ''' </summary>
    Dim aCaseId As ArrayList     'need to hold the caseIDs associated with the combo box

    Private _CaseId As Integer

    Private bLoadComplete As Boolean           'used so selectionchanged event on combo boxes will not run during form load.


    Private CaseInsurInfo As ArrayList 'need to hold the primary and secondary subscriber, subscriber type, and insured id based on case and insurance

    ''' <summary>
    ''' Five Image references are held on the form; Dispose below releases only the components
    ''' container, so these are not freed by it.
    ''' </summary>
    Private PatientOwesImage As Image
    Private InsuranceOwesImage As Image
    Private ClaimNotGeneratedImage As Image
    Private CombinedNotGenPatOwes As Image
    Private CombinedInsOwesPatOwes As Image

    ''' <summary>
    ''' Booleans start False, so any check this flag guards runs unless code sets it to True.
    ''' </summary>
    Private bSkipClaimGeneratedCheck As Boolean

    Private bPerformedReversal As Boolean

    ''' <summary>
    ''' Stays Nothing until assigned, so any code that reads it must create or load it first.
    ''' </summary>
    Private InsuranceDontFileOverrides As ArrayList

    ''' <summary>
    ''' The native function gets a window handle, a parameter string and a StringBuilder that it
    ''' writes its result into; the builder needs enough capacity before the call, because the
    ''' marshaller passes its capacity as the buffer size.
    ''' </summary>
    <DllImport("XCClient.dll", EntryPoint:="XC_eXpressLink", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Sub XC_eXpressLink(ByVal hHandle As IntPtr, ByVal Parameters As String, ByVal Result As System.Text.StringBuilder)
    End Sub

    ''' <summary>
    ''' Calls a setup entry in the same native library with only a window handle and returns
    ''' nothing.
    ''' </summary>
    <DllImport("XCClient.dll", EntryPoint:="XC_Setup", CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Sub XC_Setup(ByVal hHandle As IntPtr)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base class still disposes even if disposing the components
        ' throws.
        Try
            ' When disposing is False the call comes from the finalizer, where other managed
            ' objects must not be touched, so the container is released only on an explicit
            ' Dispose.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing the same disposing flag lets the base form run its own managed and unmanaged
            ' cleanup.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
