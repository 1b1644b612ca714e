' Declares the fields of a partial form class that inherits the standard save form: WithEvents
' controls for text, combo, check box, date, label, button, tab page and ink input, plus private
' flags, identifiers, report values, an image and a component container. No methods appear here.
' These fields are the state that any code in the class can read or change. Each Boolean starts as
' False, each Integer as 0, and each object or String field as Nothing until it is assigned.
Partial Public Class PatientCasesEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

#Region "Controls"
    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events with Handles clauses, and assigning
    ''' a new control to one of these fields moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents SwLabel13 As swWindowControls.swLabel
    Friend WithEvents SwLabel14 As swWindowControls.swLabel
    Friend WithEvents cmbReferredBy As swWindowControls.swComboBox
    Friend WithEvents cmbOffice As swWindowControls.swComboBox
    Friend WithEvents txtChiefComplaint As swWindowControls.swTextBox
    Friend WithEvents dtpAccidentDt As swWindowControls.swDateTimePicker
    Friend WithEvents txtDiagnosis As swWindowControls.swTextBox
    Friend WithEvents txtPrognosis As swWindowControls.swTextBox
    Friend WithEvents txtMedicalHistory As swWindowControls.swTextBox
    Friend WithEvents SwLabel16 As swWindowControls.swLabel
    Friend WithEvents SwTextBox1 As swWindowControls.swTextBox
    ''' <summary>
    ''' Declared with Dim at class level, so it is Private. It starts as False.
    ''' </summary>
    Dim bFirstCall As Boolean

    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents SwLabel21 As swWindowControls.swLabel
    Friend WithEvents SwTextBox9 As swWindowControls.swTextBox
    Friend WithEvents SwTextBox10 As swWindowControls.swTextBox
    Friend WithEvents SwLabel22 As swWindowControls.swLabel
    Friend WithEvents SwLabel23 As swWindowControls.swLabel
    Friend WithEvents SwLabel24 As swWindowControls.swLabel
    ''' <summary>
    ''' A toolbar type from an ink library, unlike the swWindowControls types around it.
    ''' </summary>
    Friend WithEvents InkToolBar1 As Leszynski.Ink.InkToolBar
    Friend WithEvents cmbWorkActivity As swWindowControls.swComboBox
    Friend WithEvents txtJobDuties As swWindowControls.swTextBox
    Friend WithEvents txtEclipseCaseNo As swWindowControls.swTextBox
    Friend WithEvents lblEclipseCaseNo As swWindowControls.swLabel
    ''' <summary>
    ''' An ink picture control from a separate ink controls library, not from swWindowControls.
    ''' </summary>
    Friend WithEvents ipCaseSummary As melralin.solutions.inkcontrols.swInkPicture
    Friend WithEvents SwCheckBox1 As swWindowControls.swCheckBox
    Friend WithEvents btnReferralSearch As System.Windows.Forms.Button
    Friend WithEvents SwLabel10 As swWindowControls.swLabel
    Friend WithEvents SwTextBox3 As swWindowControls.swTextBox
    Friend WithEvents SwLabel11 As swWindowControls.swLabel
    Friend WithEvents lblComplaints As swWindowControls.swLabel
    Friend WithEvents pbHistoryAssist As swWindowControls.swButtonGeneric
    Friend WithEvents pbAccidentAssist As swWindowControls.swButtonGeneric
    Friend WithEvents SwTextBox4 As swWindowControls.swTextBox
    Friend WithEvents SwLabel12 As swWindowControls.swLabel
    Friend WithEvents SwLabel15 As swWindowControls.swLabel
    Friend WithEvents SwTextBox8 As swWindowControls.swTextBox
    Friend WithEvents SwLabel25 As swWindowControls.swLabel
    Friend WithEvents SwLabel18 As swWindowControls.swLabel
    Friend WithEvents SwTextBox11 As swWindowControls.swTextBox
    Friend WithEvents cmbAccidentType As swWindowControls.swComboBox
    Friend WithEvents SwCheckBox3 As swWindowControls.swCheckBox
    Friend WithEvents txtMedicalHistoryClosing As swWindowControls.swTextBox
    Friend WithEvents SwLabel26 As swWindowControls.swLabel
    Friend WithEvents txtCaseDescription As swWindowControls.swTextBox
    Friend WithEvents cmbStatus As swWindowControls.swComboBox
    Friend WithEvents lblStatus As swWindowControls.swLabel
    Friend WithEvents SwCheckBox9 As swWindowControls.swCheckBox
    ''' <summary>
    ''' This tab page has its own flag, bKioskTabOpenedAlready, in the declarations region.
    ''' </summary>
    Friend WithEvents tpKiosk As System.Windows.Forms.TabPage
    Friend WithEvents SwLabel27 As swWindowControls.swLabel
    Friend WithEvents SwLabel28 As swWindowControls.swLabel
    Friend WithEvents SwLabel29 As swWindowControls.swLabel
    Friend WithEvents cmbOutcome3 As swWindowControls.swComboBox
    Friend WithEvents cmbOutcome2 As swWindowControls.swComboBox
    Friend WithEvents cmbOutcome1 As swWindowControls.swComboBox
    Friend WithEvents SwLabel30 As swWindowControls.swLabel
    Friend WithEvents SwTextBox5 As swWindowControls.swTextBox
    Friend WithEvents SwLabel31 As swWindowControls.swLabel
    Friend WithEvents SwLabel32 As swWindowControls.swLabel
    Friend WithEvents SwTextBox12 As swWindowControls.swTextBox
    Friend WithEvents SwLabel33 As swWindowControls.swLabel
    Friend WithEvents SwLabel34 As swWindowControls.swLabel
    Friend WithEvents SwTextBox13 As swWindowControls.swTextBox
    Friend WithEvents SwLabel35 As swWindowControls.swLabel
    Friend WithEvents cmbExternalExamWorkflow As swWindowControls.swComboBox
    Friend WithEvents SwLabel36 As swWindowControls.swLabel
    Friend WithEvents cmbExternalSoapWorkflow As swWindowControls.swComboBox
    Friend WithEvents SwLabel37 As swWindowControls.swLabel
    ''' <summary>
    ''' Its name, and the label declared next to it, suggest it holds a starting visit number as
    ''' text. It is a text box, so any numeric value must be parsed from its text.
    ''' </summary>
    Friend WithEvents txtStartVisitCountAt As swWindowControls.swTextBox
    Friend WithEvents lblStartVisitCountAt As swWindowControls.swLabel
    Friend WithEvents cbKioskCase As swWindowControls.swCheckBox
    Friend WithEvents SwCheckBox2 As swWindowControls.swCheckBox
    Friend WithEvents SwCheckBox4 As swWindowControls.swCheckBox
    Friend WithEvents SwCheckBox5 As swWindowControls.swCheckBox
    Friend WithEvents SwCheckBox6 As swWindowControls.swCheckBox

#End Region

#Region "Declarations and properties"

    ''' <summary>
    ''' Holds an Image reference, which is Nothing until assigned.
    ''' </summary>
    Private StandardImage As System.Drawing.Image

#Region "properties"
    ''' <summary>
    ''' Integer identifier field that starts at 0. Code that reads it before it is set sees 0 rather
    ''' than a valid case.
    ''' </summary>
    Private _caseId As Integer
    Private _CurrentInsurancePanel As Integer

    Private _PatientId As Integer

    ''' <summary>
    ''' The report fields start unset: the name and code are Nothing and the id is 0.
    ''' </summary>
    Private _rptName As String

    Private _rptId As Integer

    Private _rptCode As String
#End Region

    ''' <summary>
    ''' Wf_id is kept as named. It is Private through Dim and starts at 0.
    ''' </summary>
    Dim Wf_id As Integer

    Dim bRemovedPrognosisTab As Boolean

    ''' <summary>
    ''' Two separate Boolean flags on one line, each starting as False.
    ''' </summary>
    Dim bInsuranceTabOpenedAlready As Boolean, bKioskTabOpenedAlready As Boolean

    ''' <summary>
    ''' The field name is spelled as it stands, so any reference to it must use the same spelling.
    ''' </summary>
    Dim bDeletingInsurnace As Boolean
    ''' <summary>
    ''' Starts as False and stays False until code in the class sets it.
    ''' </summary>
    Dim bLoadComplete As Boolean
#End Region

#Region ""

    ''' <summary>
    ''' A String field that is Nothing, not an empty string, until it is assigned.
    ''' </summary>
    Private SwitchButtonPressed As String

#End Region

    ''' <summary>
    ''' Private Boolean, False by default.
    ''' </summary>
    Dim bDoingCopy As Boolean
    ''' <summary>
    ''' Declared with the IContainer type that Windows Forms designer code uses for a form's
    ''' component container. It is Nothing until created.
    ''' </summary>
    Dim components As System.ComponentModel.IContainer
End Class
