Imports Melralin.Solutions.swWindowControls

Partial Class PatientPayment
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    Friend WithEvents Panel3 As swPanel
    Friend WithEvents rbCredits As swRadioButton
    Friend WithEvents rbBilling As swRadioButton
    Friend WithEvents rbOther As swRadioButton
    Friend WithEvents fgAvailable As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgBilledCodes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbCopay As swButton
    Friend WithEvents pbRemove As swButton
    Friend WithEvents pbAdd As swButton
    Friend WithEvents SwLabel17 As swLabel
    Friend WithEvents SwLabel3 As swLabel
    Friend WithEvents SwLabel4 As swLabel
    Friend WithEvents lblOutstanding As swLabel
    Friend WithEvents btnPrintReceipt As swButtonGeneric
    Friend WithEvents txtSubTotal As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtTaxes As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtTotalDue As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtOutstanding As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtPayment1 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents SwLabel6 As swLabel
    Friend WithEvents SwLabel7 As swLabel
    Friend WithEvents cmbCategories As swComboBox
    Friend WithEvents SwLabel21 As swLabel
    Friend WithEvents SwLabel8 As swLabel
    Friend WithEvents fgPayments As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SwLabel9 As swLabel
    Friend WithEvents dtpPaymentDt As swDateTimePicker
    Friend WithEvents lblPaymentDt As swLabel
    Friend WithEvents cmbFeeProfile As swComboBox
    Friend WithEvents SwLabel1 As swLabel
    Friend WithEvents rbAll As swRadioButton
    Friend WithEvents SwLabel2 As swLabel
    Friend WithEvents txtPatientName As swTextBox
    Friend WithEvents pbPatientSearch As System.Windows.Forms.Button
    Friend WithEvents cmbCases As swComboBox
    Friend WithEvents SwLabel5 As swLabel
    Friend WithEvents lblCurrentBalance As swLabel
    Friend WithEvents pbPostSign As swButtonGeneric
    Friend WithEvents pbRemovePayment As swButton
    Friend WithEvents btnDXPoint As swButtonGeneric
    Friend WithEvents pbUpdate As swButton
    Friend WithEvents cmbOffice As swComboBox
    Friend WithEvents SwLabel14 As swLabel
    Friend WithEvents txtMessage As swTextBox
    Friend WithEvents cbDoNotPrintNote As swCheckBox
    Friend WithEvents pbCopyLastCharges As swButtonGeneric
    Friend WithEvents lblPatientBalance As swLabel
    Friend WithEvents lblAppointmentInfo As swLabel
    Friend WithEvents pbCopy As swButton
    Friend WithEvents lblNextAppointmentDt As swLabel
End Class
