' Form for adding or editing one patient deductible, identified by patient, case and deductible
' ids. The constructor sets the title and id boxes. When opened from a payment, it also fixes the
' start date and description, locks them, and sets the table and amount column. Overridden hooks
' assign a new key, check the description and raise Populate after a save.
Imports System.Windows.Forms
Imports glb = melralin.solutions.globals.swglobals

Public Class ExternalDeductibleEdit

#Region " Class Variables "
    Public Event Populate()
#End Region

#Region " Class Properties "

#End Region

#Region " Constructor/Dispose "
    Sub New(ByVal pnPatientId As Integer, ByVal pnCaseId As Integer, ByVal deductible_id As Integer, ByVal Origin As String, ByVal PaymentDt As Date, ByVal Description As String)
        InitializeComponent()
        ' A deductible id of zero means a new record, so txtDeductibleId stays empty.
        If deductible_id = 0 Then
            Me.Text = "Add New Patient Deductible"
            txtPatientId.Text = pnPatientId.ToString()
            txtCaseId.Text = pnCaseId.ToString()
        Else
            Me.Text = "Edit Existing Patient Deductible "
            txtPatientId.Text = pnPatientId.ToString()
            txtCaseId.Text = pnCaseId.ToString()
            txtDeductibleId.Text = deductible_id.ToString()
        End If

        If (Origin = "0") Then '0 means information is coming from payment form as a patient deductible
            Me.dtpStartDt.Checked = True
            Me.dtpStartDt.Value = PaymentDt
            Me.dtpStartDt.ZColumnName = ""
            Me.dtpStartDt.Enabled = False

            Me.txtDescription.Text = Description
            Me.txtDescription.Enabled = False
            Me.txtDescription.ZColumnName = ""
            Me.ZTableName = "patient_deductibles"
            Me.txtAmt.ZColumnName = "deductible_amt"
        End If

    End Sub

    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        ' The date picker is enabled only when the form was not opened from a payment, and only
        ' then are its two flags cleared.
        If Me.dtpStartDt.Enabled Then
            Me.dtpStartDt.bInitializing = False
            Me.dtpStartDt.bStayFalse = False
        End If
    End Function

#End Region

#Region " Class Methods "

    Public Overrides Function GetNewKey() As Boolean
        ' The key from glb.GetKey is written into deductible_id of the current row of myDataset
        ' for ZTableName.
        Me.BindingContext(myDataset, Me.ZTableName).Current("deductible_id") = glb.GetKey(Me.ZTableName, "deductible_id")
        Return True
    End Function

    Public Overrides Function SaveComplete() As Boolean
        RaiseEvent Populate()
    End Function

    Public Overrides Function ValidateForm() As Boolean
        ' Because Nothing compares equal to an empty string, a blank description adds this
        ' message.
        If txtDescription.Text = Nothing Then Me.AddErrorMessage("Please enter a value for the description field.")

        Return True
    End Function

#End Region


End Class
