''' <summary>
''' Form for adding or editing one prior authorization on a patient case. The constructor fills the
''' id boxes and title, the overridden hooks assign a new key and raise Populate after saving, and
''' the start picker's checked state, recorded on lost focus, feeds validation.
''' </summary>
Public Class PatientCasePriorAuth

    Public Event Populate()

    Private StartDateChecked As Boolean = True

    Public Sub New(ByVal pnPatientId As Integer, ByVal pnCaseId As Integer, ByVal PriorAuthId As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.cmbInsurance.LoadComboBox()
        ' A zero authorization id means a new record, so its id box stays unset.
        If PriorAuthId = 0 Then
            Me.Text = "Add New Prior Authorization"
            Me.txtPatientId.Text = pnPatientId.ToString
            Me.txtCaseId.Text = pnCaseId.ToString
        Else
            Me.Text = "Edit Existing Prior Authorization "
            Me.txtPatientId.Text = pnPatientId.ToString
            Me.txtCaseId.Text = pnCaseId.ToString
            Me.txtPriorAuthId.Text = PriorAuthId.ToString
        End If

    End Sub


    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean

        Me.dtpStartDt.bInitializing = False
        Me.dtpStartDt.bStayFalse = False
        Me.dtpEndDt.bInitializing = False
        Me.dtpEndDt.bStayFalse = False

    End Function

    Public Overrides Function GetNewKey() As Boolean
        ' Writes a key generated for this table's prior_auth_id column into the bound dataset's
        ' current row.
        Me.BindingContext.Item(myDataset, Me.ZTableName).Current("prior_auth_id") = melralin.solutions.globals.swglobals.GetKey(Me.ZTableName, "prior_auth_id")
        Return True
    End Function

    Public Overrides Function SaveComplete() As Boolean
        RaiseEvent Populate()
    End Function


    Public Overrides Function ValidateForm() As Boolean
        ' VALIDATION RULE:  authorization number must be present
        If Me.txtAuthNo.Text = Nothing Then
            Me.AddErrorMessage("Please enter a value for the Authorization number field.")
        End If

        ' VALIDATION RULE:  must select an insurance
        If Me.cmbInsurance.Text = "" Then
            Me.AddErrorMessage("Please select an insurance company.")
        End If

        ' VALIDATION RULE:   must enter a start date
        Dim dtCheck As New DateTime
        dtCheck = Me.dtpStartDt.Value
        ' Year 1800 counts as no start date; when editing, an unchecked start picker also fails.
        If dtCheck.Year = 1800 Or (bNew = False And StartDateChecked = False) Then
            Me.AddErrorMessage("Please enter a start date to continue.")
        End If
        Return True

    End Function

    Private Sub dtpStartDt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStartDt.LostFocus
        ' Kept for ValidateForm, which checks it only when editing.
        StartDateChecked = Me.dtpStartDt.Checked
    End Sub
End Class
