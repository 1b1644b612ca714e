''' <summary>
''' Edits one guarantor record on a form whose base class calls overridable hooks for loading, key
''' creation, validation and saving. The constructor fills the combo boxes, sets the title from the
''' id and relabels state and zip when Canadian or Australian settings are on. LoadComplete releases
''' the date pickers and relaxes zip checks for those settings, and SaveComplete raises Populate so
''' listeners can refresh.
''' </summary>
Public Class GuarantorsEdit

    Public Event Populate()

    Public Sub New(ByVal pnGuarantorId As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        cmbState.LoadComboBox()
        cmbAutoPlace.LoadComboBox()

        ' Zero marks a new guarantor; any other id is an existing record.
        If pnGuarantorId = 0 Then
            Me.Text = "Add New Guarantor"
        Else
            Me.Text = "Edit Existing Guarantor "

        End If
        'load the guarantor_id
        txtGuarantorId.Text = pnGuarantorId.ToString

        If globals.swglobals.gEnableCanadianSettings Or globals.swglobals.gEnableAustralianSettings Then
            lblState.Text = "Province:"
            lblZip.Text = "Postal Code:"
        End If

    End Sub

    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean

        Me.dtpInsThruDt.bInitializing = False
        Me.dtpInsThruDt.bStayFalse = False

        Me.dtpInsEffectiveDt.bInitializing = False
        Me.dtpInsEffectiveDt.bStayFalse = False

        Me.dtpSignatureOnFile.bInitializing = False
        Me.dtpSignatureOnFile.bStayFalse = False

        If globals.swglobals.gEnableCanadianSettings Or globals.swglobals.gEnableAustralianSettings Then
            Me.txtZip.Z_Val_MaskEdit = ""
            Me.txtZip.Z_Val_ValidationMode = Melralin.Solutions.swWindowControls.swTextBox.ValidationModes.NoEvaluation
            ' Only a new record has its zip cleared, so a stored postal code survives editing.
            If bNew = True Then
                Me.txtZip.Text = ""
            End If

        End If


    End Function
    'load the guarantor_id. 
    Public Overrides Function GetNewKey() As Boolean

        Dim CurrencyManager1 As BindingManagerBase

        'Get the new ID for the new table row
        'set the dataset value for the key to the value found in the query
        CurrencyManager1 = Me.BindingContext(myDataset, Me.ZTableName)
        ' Writing through the binding manager puts the key into the row currently bound to the
        ' form.
        CurrencyManager1.Current("guarantor_id") = globals.swglobals.GetKey(Me.ZTableName, "guarantor_id")

        Return True

    End Function

    Public Overrides Function SaveComplete() As Boolean
        RaiseEvent Populate()
    End Function

    Public Overrides Function ValidateForm() As Boolean

        ' In VB comparing a string to Nothing also matches an empty string, so a blank last name
        ' is flagged.
        If Me.txtLastName.Text = Nothing Then

            Me.AddErrorMessage("Please enter a value for the Last Name field.")
        End If

        Return True

    End Function

End Class
