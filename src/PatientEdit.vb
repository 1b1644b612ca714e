' Declares the fields of an edit form derived from a standard save form: three state fields, then
' WithEvents references to labels, text boxes, combo boxes, radio buttons, check boxes, buttons, a
' date picker, a tab control, two plain tab pages, a grid and a context menu with one item. Every
' control field is Friend and WithEvents, so other code in the same assembly can reach it and
' Handles clauses can bind event handlers to it. No logic runs here. Each field holds Nothing
' until it is assigned a control instance, so reading one before then gives Nothing.
Imports melralin.solutions.swWindowControls.swGlobals.sqlutils
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports csUtilities
Imports csUtilities.WinUtil
Imports Microsoft.Ink
Imports ChiroWrite.CollectionsEntry
Imports melralin.solutions.chirowrite.Visit
Imports SchedulerShared


Partial Public Class PatientEdit
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    ''' <summary>
    ''' Public, so code outside the form can read or set it; like any Boolean field it starts as
    ''' False and changes only when assigned.
    ''' </summary>
    Public bWasNew As Boolean
    ''' <summary>
    ''' Private flag that starts as False, so any check of it reads False until the class assigns
    ''' it.
    ''' </summary>
    Private bLoadComplete As Boolean
    ''' <summary>
    ''' Integer field that defaults to 0, so a stored 0 cannot be told apart from a value that was
    ''' never assigned.
    ''' </summary>
    Private NewCaseId As Integer

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With a WithEvents field, methods that name it in a Handles clause receive its events;
    ''' assigning a different control instance detaches those handlers from the old one and attaches
    ''' them to the new one.
    ''' </summary>
    Friend WithEvents SwLabel1 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel2 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel3 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel4 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel5 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel8 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel9 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel10 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel11 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel12 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtFirstName As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtLastName As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtAddress1 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtAddress2 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtCity As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtZip As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents cmbState As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents txtPhone1 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtPhone2 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtEmailAddress As Melralin.Solutions.swWindowControls.swTextBox
    ''' <summary>
    ''' Typed as a text box rather than the date picker type used for dtpStartDt, so its content is
    ''' read as text and must be parsed before it can be used as a date.
    ''' </summary>
    Friend WithEvents txtDateOfBirth As Melralin.Solutions.swWindowControls.swTextBox
    ''' <summary>
    ''' These two radio buttons are declared together but as separate fields, so each one's state is
    ''' read on its own.
    ''' </summary>
    Friend WithEvents rbFemale As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents rbMale As Melralin.Solutions.swWindowControls.swRadioButton
    Friend WithEvents txtSsn As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtPatientId As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents cmbTitle As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel16 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents TabControl1 As Melralin.Solutions.swWindowControls.swTabControl
    Friend WithEvents SwCheckBox1 As Melralin.Solutions.swWindowControls.swCheckBox
    ''' <summary>
    ''' Unlike most controls here, this page and TabPage5 use the framework's own TabPage type
    ''' rather than an sw wrapper type.
    ''' </summary>
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtKinAddress As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel32 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtKinLastName As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel31 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtKinFirstName As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel30 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtKinPhone As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel34 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtKinCountry As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel33 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtKinZipCode As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel37 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtKinState As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel36 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtKinCity As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents city As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwTextBox8 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel38 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents lbRelationship As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwTextBox7 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel35 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbKinRelationship As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwTextBox9 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel39 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwLabel40 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwTextBox11 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel41 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwTextBox12 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel42 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents txtRepEmail As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel43 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents SwTextBox13 As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents txtGeneralNote As Melralin.Solutions.swWindowControls.swTextBox
    Friend WithEvents SwLabel44 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents cmbSource As Melralin.Solutions.swWindowControls.swComboBox
    Friend WithEvents SwLabel45 As Melralin.Solutions.swWindowControls.swLabel
    ''' <summary>
    ''' This field, SwButtonGeneric1 and btnPrintLabel share the generic button type, so what each
    ''' does on a click comes only from the handlers bound to it.
    ''' </summary>
    Friend WithEvents btnXRayExport As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents SwButtonGeneric1 As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents btnPrintLabel As Melralin.Solutions.swWindowControls.swButtonGeneric
    Friend WithEvents SwCheckBox3 As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents SwCheckBox2 As Melralin.Solutions.swWindowControls.swCheckBox
    Friend WithEvents SwLabel46 As Melralin.Solutions.swWindowControls.swLabel
    Friend WithEvents dtpStartDt As Melralin.Solutions.swWindowControls.swDateTimePicker
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents SwLabel47 As Melralin.Solutions.swWindowControls.swLabel
    ''' <summary>
    ''' The grid type comes from the imported C1.Win.C1FlexGrid namespace; it is the only control
    ''' field typed from neither the sw control set nor System.Windows.Forms.
    ''' </summary>
    Friend WithEvents fgPatientCustomQuestions As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SwCheckBox4 As Melralin.Solutions.swWindowControls.swCheckBox
    ''' <summary>
    ''' Uses the framework's classic ContextMenu type, whose entries are MenuItem objects such as
    ''' miEdit, not the newer ContextMenuStrip and its item types.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents miEdit As System.Windows.Forms.MenuItem
#End Region

End Class
