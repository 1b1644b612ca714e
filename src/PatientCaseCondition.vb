' Drives a form that adds or edits one condition record, with its date ranges, for a given patient
' and case. The constructor stores the patient and case ids and picks add or edit mode from the
' condition id. The overridden hooks then prepare the date pickers, assign a new condition_id and
' validate the dates, partly against existing patient_condition rows. After a save the form raises
' Populate.
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper.dbHelper

Public Class PatientCaseCondition

    ''' <summary>
    ''' Raised from SaveComplete so that subscribers can reload their own view of the conditions.
    ''' </summary>
    Public Event Populate()
    ''' <summary>
    ''' These two ids are kept for the duplicate and overlap queries in ValidateForm.
    ''' </summary>
    Private _PatientId As Integer
    Private _CaseId As Integer

    Public Sub New(ByVal pnPatientId As Integer, ByVal pnCaseId As Integer, ByVal ConditionId As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _PatientId = pnPatientId
        _CaseId = pnCaseId
        ' A ConditionId of zero means add mode. The two modes differ only in the caption and in
        ' whether txtConditionId is filled, and ValidateForm later branches on that text box being
        ' non-empty.
        If ConditionId = 0 Then
            Me.Text = "Add New Condition & Date"
            txtPatientId.Text = pnPatientId.ToString
            txtCaseId.Text = pnCaseId.ToString
        Else
            Me.Text = "Edit Existing Condition & Date"
            txtPatientId.Text = pnPatientId.ToString
            txtCaseId.Text = pnCaseId.ToString
            txtConditionId.Text = ConditionId.ToString
        End If

        cmbOnsetInitialType.LoadComboBox()
        cmbOtherType.LoadComboBox()
        cmbConditionCode.LoadComboBox()
    End Sub

    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean

        ' Both flags are cleared on all twelve date pickers before any picker's Checked, Value or
        ' Format is set below.
        dtpFromDt.bInitializing = False
        dtpFromDt.bStayFalse = False
        dtpToDt.bInitializing = False
        dtpToDt.bStayFalse = False
        dtpOnsetInitialDt.bInitializing = False
        dtpOnsetInitialDt.bStayFalse = False
        dtpOtherDt.bInitializing = False
        dtpOtherDt.bStayFalse = False
        dtpWorkFromDt.bInitializing = False
        dtpWorkFromDt.bStayFalse = False
        dtpWorkToDt.bInitializing = False
        dtpWorkToDt.bStayFalse = False
        dtpHospitalToDt.bInitializing = False
        dtpHospitalToDt.bStayFalse = False
        dtpHospitalFromDt.bInitializing = False
        dtpHospitalFromDt.bStayFalse = False
        dtpOccurenceDt1.bInitializing = False
        dtpOccurenceDt1.bStayFalse = False
        dtpOccurenceDt2.bInitializing = False
        dtpOccurenceDt2.bStayFalse = False
        dtpOccurenceDt3.bInitializing = False
        dtpOccurenceDt3.bStayFalse = False
        dtpOccurenceDt4.bInitializing = False
        dtpOccurenceDt4.bStayFalse = False

        ' The From date is switched on in both modes, because ValidateForm rejects the form when
        ' this picker is unchecked.
        dtpFromDt.Checked = True

        dtpFromDt.OriginalFormat = DateTimePickerFormat.Short
        dtpToDt.OriginalFormat = DateTimePickerFormat.Short
        dtpOnsetInitialDt.OriginalFormat = DateTimePickerFormat.Short
        dtpOtherDt.OriginalFormat = DateTimePickerFormat.Short
        dtpWorkFromDt.OriginalFormat = DateTimePickerFormat.Short
        dtpWorkToDt.OriginalFormat = DateTimePickerFormat.Short
        dtpHospitalFromDt.OriginalFormat = DateTimePickerFormat.Short
        dtpHospitalToDt.OriginalFormat = DateTimePickerFormat.Short
        dtpOccurenceDt1.OriginalFormat = DateTimePickerFormat.Short
        dtpOccurenceDt2.OriginalFormat = DateTimePickerFormat.Short
        dtpOccurenceDt3.OriginalFormat = DateTimePickerFormat.Short
        dtpOccurenceDt4.OriginalFormat = DateTimePickerFormat.Short

        ' New records start with today's From date and default type captions. Existing records
        ' keep their loaded values, and any picker now showing Long format is put back to Short to
        ' match its OriginalFormat.
        If bnew Then
            dtpFromDt.Value = Today
            cmbOnsetInitialType.Text = "Onset Date"
            cmbOtherType.Text = "Initial Treatment Date"
        Else
            If dtpFromDt.Format = DateTimePickerFormat.Long Then dtpFromDt.Format = DateTimePickerFormat.Short
            If dtpToDt.Format = DateTimePickerFormat.Long Then dtpToDt.Format = DateTimePickerFormat.Short
            If dtpOnsetInitialDt.Format = DateTimePickerFormat.Long Then dtpOnsetInitialDt.Format = DateTimePickerFormat.Short
            If dtpOtherDt.Format = DateTimePickerFormat.Long Then dtpOtherDt.Format = DateTimePickerFormat.Short
            If dtpWorkFromDt.Format = DateTimePickerFormat.Long Then dtpWorkFromDt.Format = DateTimePickerFormat.Short
            If dtpWorkToDt.Format = DateTimePickerFormat.Long Then dtpWorkToDt.Format = DateTimePickerFormat.Short
            If dtpHospitalFromDt.Format = DateTimePickerFormat.Long Then dtpHospitalFromDt.Format = DateTimePickerFormat.Short
            If dtpHospitalToDt.Format = DateTimePickerFormat.Long Then dtpHospitalToDt.Format = DateTimePickerFormat.Short
            If dtpOccurenceDt1.Format = DateTimePickerFormat.Long Then dtpOccurenceDt1.Format = DateTimePickerFormat.Short
            If dtpOccurenceDt2.Format = DateTimePickerFormat.Long Then dtpOccurenceDt2.Format = DateTimePickerFormat.Short
            If dtpOccurenceDt3.Format = DateTimePickerFormat.Long Then dtpOccurenceDt3.Format = DateTimePickerFormat.Short
            If dtpOccurenceDt4.Format = DateTimePickerFormat.Long Then dtpOccurenceDt4.Format = DateTimePickerFormat.Short
        End If
    End Function

    Public Overrides Function GetNewKey() As Boolean
        ' GetKey supplies the value for condition_id, which is written into the current row of
        ' ZTableName through the form's binding.
        BindingContext(myDataset, ZTableName).Current("condition_id") = GetKey(ZTableName, "condition_id")
        Return True
    End Function

    Public Overrides Function SaveComplete() As Boolean
        RaiseEvent Populate()
    End Function

    Public Overrides Function ValidateForm() As Boolean
        Dim lcErrorMessage As String = ""

        ' Problems are gathered through AddErrorMessage, not through the return value, which is
        ' True on every path. All checks therefore run and can each add a message.
        If dtpFromDt.Checked = False Then
            AddErrorMessage("Please enter a value for the 'Effective From Date' field.")
        End If

        ' A range is compared only when both ends are checked, so an unchecked To date is treated
        ' as open. Equal values pass because the test is strict, and Value also carries the time
        ' of day.
        If dtpFromDt.Checked And dtpToDt.Checked Then
            If dtpToDt.Value < dtpFromDt.Value Then
                AddErrorMessage("The 'Effective To Date' field cannot be less than the 'Effective From Date' field.")
            End If
        End If

        If dtpWorkFromDt.Checked And dtpWorkToDt.Checked Then
            If dtpWorkToDt.Value < dtpWorkFromDt.Value Then
                AddErrorMessage("The 'Unable To Work To Date' field cannot be less than the 'Unable To Work From Date' field.")
            End If
        End If

        If dtpHospitalFromDt.Checked And dtpHospitalToDt.Checked Then
            If dtpHospitalToDt.Value < dtpHospitalFromDt.Value Then
                AddErrorMessage("The 'Hospitalization To Date' field cannot be less than the 'Hospitalization From Date' field.")
            End If
        End If

        ' A new record faces two database checks. The first rejects it while any condition for
        ' this patient and case still has a null end_dt.
        If bNew Then
            Dim lcSQLText As String
            Dim lcDR As SqlClient.SqlDataReader
            lcSQLText = "select condition_id "
            lcSQLText &= " from patient_condition "
            lcSQLText &= " where patient_id = " & _PatientId.ToString
            lcSQLText &= " and case_id = " & _CaseId.ToString
            lcSQLText &= " and end_dt is null"

            lcDR = ExecuteReader(gDBConnection1, CommandType.Text, lcSQLText)

            ' A single returned row is enough to fail, so the query does not need to count rows.
            If lcDR.Read = True Then
                AddErrorMessage("Other conditions must be closed with an 'Effective To Date' to add a new condition.")
            End If

            ' The reader is closed before the variable is reused for the second query on the same
            ' connection.
            lcDR.Close()

            lcSQLText = "select condition_id"
            lcSQLText &= " from patient_condition "
            lcSQLText &= " where patient_id = " & _PatientId.ToString
            lcSQLText &= " and case_id = " & _CaseId.ToString
            ' Format "u" yields a string that starts with yyyy-MM-dd, and the first 10 characters
            ' keep only that date part. BETWEEN is inclusive, so a From date equal to another
            ' row's start_dt or end_dt counts as an overlap. Rows with a null end_dt never match
            ' BETWEEN, which is why the first query covers them.
            lcSQLText &= " and '" & dtpFromDt.Value.ToString("u").Substring(0, 10) & "' between start_dt and end_dt "

            lcDR = ExecuteReader(gDBConnection1, CommandType.Text, lcSQLText)

            If lcDR.Read = True Then
                AddErrorMessage("The condition 'Effective From Date' falls within the range of another condition.")
            End If

            lcDR.Close()

        ElseIf txtConditionId.Text <> "" Then
            ' In edit mode only the overlap check runs, and the record being edited is excluded
            ' from it.
            Dim lcSQLText As String
            Dim lcDR As SqlClient.SqlDataReader
            lcSQLText = "select condition_id"
            lcSQLText &= " from patient_condition "
            lcSQLText &= " where patient_id = " & _PatientId.ToString
            lcSQLText &= " and case_id = " & _CaseId.ToString
            ' CLng must parse the text box. Non-numeric text raises InvalidCastException rather
            ' than adding a message.
            lcSQLText &= " and condition_id != " & CLng(txtConditionId.Text).ToString
            lcSQLText &= " and '" & dtpFromDt.Value.ToString("u").Substring(0, 10) & "' between start_dt and end_dt "

            lcDR = ExecuteReader(gDBConnection1, CommandType.Text, lcSQLText)

            If lcDR.Read = True Then
                AddErrorMessage("The condition 'Effective From Date' falls within the range of another condition.")
            End If

            lcDR.Close()

        End If
        ' Validation outcome is carried by the messages collected above, not by this value.
        Return True
    End Function
End Class
