' Handles the charges and payments on the patient payment form. A code picked in the
' available-codes grid is copied into the billed-codes grid with its quantity, fee, taxable flag
' and a line total that includes tax, and a group code is replaced by its linked codes, which are
' read from the database. Every add, remove or payment-amount change ends in CalculateTotals.
' Payment rows get their method list rebuilt before the method column is edited, and get default
' amounts, prepaid-credit caps and check numbers after an edit. Blank placeholder rows, marked by
' a zero code in column 0, are added and removed around these edits, and ValidPayment checks the
' form before it is saved.
Imports C1.Win.C1FlexGrid
Imports Melralin.Solutions.swWindowControls
Imports Melralin.Solutions.swdbhelper
Imports Melralin.Solutions.globals

Partial Public Class PatientPayment
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

#Region "Variables"

#End Region

#Region "Billing Codes"

    ''' <summary>
    ''' Works on the current row of fgAvailable. Row 0 is the header, so nothing happens unless a
    ''' data row is selected. The trailing placeholder row is removed first so the new charge
    ''' follows the existing ones directly.
    ''' </summary>
    Private Sub pbAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAdd.Click
        'Adds the selected code to the billing codes grid and updates the total...
        If fgAvailable.Row > 0 Then
            'Delete blank row from fgBilled if need be
            RemoveBlankRowFromGrid()
            Dim quantity As Integer = 1
            Dim gUnits As String = Nothing
            Dim lineTotal As Decimal = Nothing
            Dim taxAmount As Decimal = Nothing
            Dim billedrow As Row
            ' The ChargeInfo in the row's UserData holds the GroupCharge flag, which decides
            ' whether the row itself or its linked codes are added.
            Dim userdata As ChargeInfo = fgAvailable.Rows(fgAvailable.Row).UserData
            ' For a group, only the code id in column 0 is passed on, and the group row itself
            ' never appears in the billed grid.
            If userdata.GroupCharge = "Y" Then
                'Add selected Groups Charges....(only one generation deep)
                AddGroupCharges(fgAvailable(fgAvailable.Row, 0))
            Else
                'Add selected code to the billing codes grid
                billedrow = fgBilledCodes.Rows.Add
                ' Quantity stays 1 unless BillingUnits is a non-empty numeric string, so "3" gives
                ' 3 while "" or "abc" keeps 1.
                gUnits = userdata.BillingUnits
                If Not gUnits = "" Then
                    If IsNumeric(gUnits) Then
                        quantity = Convert.ToInt32(gUnits)
                    End If
                End If
                ' Columns 0-3 copy straight across, the quantity goes to column 4, the available
                ' columns 4 and 5 (fee and taxable flag) go to columns 5 and 6, and available
                ' column 7 goes to column 12. Available column 6 is not copied.
                fgBilledCodes(billedrow.Index, 0) = fgAvailable(fgAvailable.Row, 0)
                fgBilledCodes(billedrow.Index, 1) = fgAvailable(fgAvailable.Row, 1)
                fgBilledCodes(billedrow.Index, 2) = fgAvailable(fgAvailable.Row, 2)
                fgBilledCodes(billedrow.Index, 3) = fgAvailable(fgAvailable.Row, 3)
                fgBilledCodes(billedrow.Index, 4) = quantity.ToString
                fgBilledCodes(billedrow.Index, 5) = fgAvailable(fgAvailable.Row, 4)
                fgBilledCodes(billedrow.Index, 6) = fgAvailable(fgAvailable.Row, 5)
                fgBilledCodes(billedrow.Index, 12) = fgAvailable(fgAvailable.Row, 7)
                fgBilledCodes(billedrow.Index, "mark") = True
                fgBilledCodes(billedrow.Index, "membership_plan") = fgAvailable(fgAvailable.Row, "membership_plan")
                fgBilledCodes(billedrow.Index, "patient_membership_id") = fgAvailable(fgAvailable.Row, "patient_membership_id")
                billedrow.UserData = fgAvailable.Rows(fgAvailable.Row).UserData
                ' Worked example: quantity 2, a fee of 10.00 and a taxable flag with a _TaxRate of
                ' 0.07 give 20.00 + Math.Round(1.40, 2) = 21.40 in column 7. Math.Round rounds
                ' halves to even, so a tax of 0.125 becomes 0.12. For a code that is not taxed,
                ' taxAmount stays zero.
                lineTotal = quantity * CDec(fgBilledCodes(billedrow.Index, 5))
                If CStr(fgBilledCodes(billedrow.Index, 6)) = "Y" Then
                    'We have a taxable code.... Calculate Tax amount
                    taxAmount = Math.Round(lineTotal * _TaxRate, 2)
                End If
                lineTotal = lineTotal + taxAmount
                fgBilledCodes(billedrow.Index, 7) = lineTotal
            End If
            ' Runs after both the single-code and group paths, so the totals include every row
            ' just added.
            CalculateTotals()
        End If
    End Sub

    ''' <summary>
    ''' Reads the codes linked to the given group code and, for each one, scans fgAvailable from row
    ''' 1 for a matching id in column 0. A linked code that is not in the available grid is skipped
    ''' without a message. Linked codes are always added with quantity 1, ignoring BillingUnits, and
    ''' their own links are not followed.
    ''' </summary>
    Private Sub AddGroupCharges(ByVal CptCodeId As Integer)
        Dim quantity As Integer = 1
        Dim lineTotal As Decimal = Nothing
        Dim TaxAmount As Decimal = Nothing
        Dim rowIndex As Integer
        Dim billedrow As Row
        Dim strSql As String
        Dim dr As SqlClient.SqlDataReader

        ' The join returns one id per linked code, so a group with no links adds nothing.
        strSql = "select b.cpt_code_id from cpt_codes_linked a, cpt_codes b "
        strSql += " where a.cpt_code_id = " & CptCodeId.ToString & " and a.linked_cpt_code_id = b.cpt_code_id "

        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, strSql)
        While dr.Read()
            rowIndex = 0
            Do While rowIndex < fgAvailable.Rows.Count
                If rowIndex > 0 Then
                    If intNullToEmpty(dr("cpt_code_id")) = fgAvailable(rowIndex, 0) Then
                        'found this billing code in available grid... Add to billed grid....
                        quantity = 1
                        ' Totals are reset for each match so tax from one linked code does not
                        ' carry into the next.
                        lineTotal = Nothing
                        TaxAmount = Nothing
                        billedrow = fgBilledCodes.Rows.Add
                        fgBilledCodes(billedrow.Index, 0) = fgAvailable(rowIndex, 0)
                        fgBilledCodes(billedrow.Index, 1) = fgAvailable(rowIndex, 1)
                        fgBilledCodes(billedrow.Index, 2) = fgAvailable(rowIndex, 2)
                        fgBilledCodes(billedrow.Index, 3) = fgAvailable(rowIndex, 3)
                        fgBilledCodes(billedrow.Index, 4) = quantity.ToString
                        fgBilledCodes(billedrow.Index, 5) = fgAvailable(rowIndex, 4)
                        fgBilledCodes(billedrow.Index, 6) = fgAvailable(rowIndex, 5)
                        fgBilledCodes(billedrow.Index, 12) = fgAvailable(rowIndex, 7)
                        fgBilledCodes(billedrow.Index, "mark") = True
                        fgBilledCodes(billedrow.Index, "membership_plan") = fgAvailable(fgAvailable.Row, "membership_plan")
                        fgBilledCodes.Rows(billedrow.Index).UserData = fgAvailable.Rows(rowIndex).UserData
                        lineTotal = quantity * CDec(fgBilledCodes(billedrow.Index, 5))
                        If CStr(fgBilledCodes(billedrow.Index, 6)) = "Y" Then
                            'We have a taxable code.... Calculate Tax amount
                            TaxAmount = Math.Round(lineTotal * _TaxRate, 2)
                        End If
                        lineTotal = lineTotal + TaxAmount
                        fgBilledCodes(billedrow.Index, 7) = lineTotal
                        ' Setting rowIndex to the row count ends the scan at the first match, so
                        ' each linked record adds at most one billed row.
                        rowIndex = fgAvailable.Rows.Count
                    End If
                End If
                rowIndex = rowIndex + 1
            Loop
        End While
        dr.Close()
    End Sub

    ''' <summary>
    ''' Removes whichever row is current in the billed grid, then recomputes the totals.
    ''' </summary>
    Private Sub pbRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRemove.Click
        'Removes the selected code from the billing codes grid...
        fgBilledCodes.Rows.Remove(fgBilledCodes.Row)
        CalculateTotals()
    End Sub

    Private Sub txtPayment1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPayment1.ValueChanged
        ' Any change to the first payment amount refreshes the totals.
        CalculateTotals()
    End Sub

    ''' <summary>
    ''' rows is the index of the last row, so 0 means only the header exists. A placeholder with
    ''' code 0 is added to an empty grid, or when the last row already holds a positive code, so an
    ''' existing trailing blank row is not duplicated.
    ''' </summary>
    Private Sub AddBlankRowToCharges()
        Dim billedrow As Row
        Dim rows As Integer
        rows = fgBilledCodes.Rows.Count - 1
        If rows = 0 Then
            'empty grid, add blank row
            billedrow = fgBilledCodes.Rows.Add
            billedrow(0) = 0
        ElseIf rows > 0 Then
            'does last row have data?
            If fgBilledCodes(rows, 0) > 0 Then
                billedrow = fgBilledCodes.Rows.Add
                billedrow(0) = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern for payments, but a row counts as used when its method text in
    ''' column 0 is not empty, and the new row gets no values.
    ''' </summary>
    Private Sub AddBlankRowToPayments()
        Dim billedrow As Row
        Dim rows As Integer
        rows = fgPayments.Rows.Count - 1
        If rows = 0 Then
            'empty grid, add blank row
            billedrow = fgPayments.Rows.Add
        ElseIf rows > 0 Then
            'does last row have data?
            If fgPayments(rows, 0) <> "" Then
                billedrow = fgPayments.Rows.Add
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of AddBlankRowToCharges: it drops the last row when its code is zero or less and
    ''' leaves a header-only grid as it is.
    ''' </summary>
    Private Sub RemoveBlankRowFromGrid()
        'Removed the blank row if exists prior to adding data.....
        Dim rows As Integer
        rows = fgBilledCodes.Rows.Count - 1
        If rows = 0 Then
        ElseIf rows > 0 Then
            'does last row have data?
            If fgBilledCodes(rows, 0) <= 0 Then
                'remove last row....
                fgBilledCodes.Rows.Remove(rows)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Editing the method column clears the check number, then fills in the amount. Copay takes
    ''' _InsurCopay, and any other method replaces an empty or zero amount with the outstanding
    ''' value.
    ''' </summary>
    Private Sub fgPayments_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgPayments.AfterEdit
        Dim currBalance As Decimal
        Dim calc As Decimal
        CalculateCurrentBalance(_PatientId, currBalance)
        If e.Col = 0 Then
            'if a copay, display the default copay
            fgPayments(e.Row, "checknumber") = ""
            If fgPayments(e.Row, e.Col) = "Copay" Then
                If _InsurCopay = 0 Then
                    fgPayments(e.Row, 1) = 0
                Else
                    fgPayments(e.Row, 1) = _InsurCopay
                End If
            Else
                If fgPayments(e.Row, 1) = 0 Or fgPayments(e.Row, 1) = Nothing Then
                    'default to balance due...
                    fgPayments(e.Row, 1) = txtOutstanding.Value
                End If
                ' Prepaid Credit is capped at the patient's credit: with a PatientBal of -50, an
                ' entered 80 becomes 50. When PatientBal is not negative, only a negative amount
                ' is clamped, to 0.
                If fgPayments(e.Row, e.Col) = "Prepaid Credit" Then
                    If PatientBal < 0 Then
                        If fgPayments(e.Row, 1) > (PatientBal * -1) Then
                            fgPayments(e.Row, 1) = (PatientBal * -1)
                        End If
                    Else
                        If fgPayments(e.Row, 1) < 0 Then
                            fgPayments(e.Row, 1) = 0.0
                        End If
                    End If
                End If
            End If
            'grabbing the check number
            If fgPayments(e.Row, e.Col) = "Check" Then
                ' The check dialog appears only when check capture is enabled and oldpayment is
                ' False. TempCheckNumber is read after the modal dialog closes and, when it is not
                ' empty, is added to the method text, so "Check" becomes "Check #1001".
                If gEnableCheckNumberCapture And Not oldpayment Then
                    Dim frmCheck As CaptureCheckPayment
                    frmCheck = New CaptureCheckPayment
                    AddHandler frmCheck.GetCheckNumber, AddressOf GetCheckNumber
                    frmCheck.ShowDialog()
                    fgPayments(e.Row, "checknumber") = (TempCheckNumber)
                    If TempCheckNumber <> "" Then
                        fgPayments(e.Row, e.Col) += " #" & TempCheckNumber
                    End If
                End If

            End If
        End If

        ' Editing the amount column applies the same Prepaid Credit cap, so a typed value cannot
        ' exceed the available credit.
        If e.Col = 1 Then
            If fgPayments(e.Row, 0) = "Prepaid Credit" Then
                If PatientBal < 0 Then
                    If fgPayments(e.Row, 1) > (PatientBal * -1) Then
                        fgPayments(e.Row, 1) = (PatientBal * -1)
                    End If
                Else
                    If fgPayments(e.Row, 1) < 0 Then
                        fgPayments(e.Row, 1) = 0.0
                    End If
                End If
            End If
        End If

        ' The label changes only when currBalance is positive. For a Prepaid Credit row it shows
        ' the balance less this row's amount: 50 less 30 displays "Credit: " followed by 20 in
        ' currency format.
        If currBalance > 0 Then
            If fgPayments(e.Row, 0) = "Prepaid Credit" Then
                calc = currBalance - CDec(fgPayments(e.Row, 1))
                lblCurrentBalance.Text = "Credit: " & calc.ToString("c")
            Else
                lblCurrentBalance.Text = "Credit: " & currBalance.ToString("c")
            End If
        End If
        CalculateTotals()
        ' Cleared after every edit so a later Check row does not reuse the previous number.
        TempCheckNumber = ""
    End Sub

    ''' <summary>
    ''' Builds the method drop-down before the method column is edited, and other columns get no
    ''' list. With no outstanding amount and a non-negative PatientBal, the list without prepaid
    ''' credit is used. Otherwise, Prepaid Credit is offered only to a row that already holds it, or
    ''' when IsPrepaidRowsExists returns False. gXChargeEnabled switches to the Excharge form of
    ''' each list.
    ''' </summary>
    Private Sub fgPayments_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgPayments.BeforeEdit
        Dim CurrentAR As Decimal
        If e.Col = 0 Then
            CalculateCurrentBalance(_PatientId, CurrentAR)
            If gXChargeEnabled Then
                If CType(CurrentAR, Double) <= 0 And PatientBal >= 0 Then
                    PaymentTypes = PaymentOptionsExcharge
                Else
                    If fgPayments(e.Row, 0) <> "Prepaid Credit" Then
                        If Not IsPrepaidRowsExists() Then
                            PaymentTypes = PaymentOptionsExchargeWithPrepaid
                        Else
                            PaymentTypes = PaymentOptionsExcharge
                        End If
                    Else
                        PaymentTypes = PaymentOptionsExchargeWithPrepaid
                    End If
                End If
            Else
                If CType(CurrentAR, Double) <= 0 And PatientBal >= 0 Then
                    PaymentTypes = PaymentOptions
                Else
                    If fgPayments(e.Row, 0) <> "Prepaid Credit" Then
                        If Not IsPrepaidRowsExists() Then
                            PaymentTypes = PaymentOptionsWithPrepaid
                        Else
                            PaymentTypes = PaymentOptions
                        End If
                    Else
                        PaymentTypes = PaymentOptionsWithPrepaid
                    End If
                End If
            End If
            fgPayments.ComboList = PaymentTypes
        Else
            fgPayments.ComboList = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while bLoading is set. If any billed row after the header has a positive code,
    ''' the user must confirm. Answering No puts back the previous _FeeProfileId and stops. An empty
    ''' combo text reloads nothing, and when UsingPlanFeeProfile is True the new id is neither
    ''' stored nor loaded.
    ''' </summary>
    Private Sub cmbFeeProfile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFeeProfile.SelectedIndexChanged
        Dim rowIndex As Integer
        If Not bLoading Then
            For Each xrow As Row In fgBilledCodes.Rows
                If rowIndex > 0 Then
                    If xrow(0) > 0 Then
                        'Codes have been entered, ask if want to remove them before selecting new fee profile
                        If MessageBox.Show("There are existing charges already entered.  These will be deleted.  Do you wish to continue", "Validation", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                            cmbFeeProfile.SelectedValue = _FeeProfileId
                            Exit Sub
                        Else
                            Exit For
                        End If
                    End If
                End If
                rowIndex += 1
            Next

            If cmbFeeProfile.Text = "" Then Exit Sub

            'Set fee as selected....
            If UsingPlanFeeProfile Then
            Else
                _FeeProfileId = cmbFeeProfile.SelectedValue
                LoadFees()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure with a message: fee profile, office, at
    ''' least one charge or payment, a method on every row that has a positive amount, and finally
    ''' the patient id.
    ''' </summary>
    Private Function ValidPayment() As Boolean
        'Check that is a valid payment entered...
        If cmbFeeProfile.Text = "" Then
            MessageBox.Show("You must have a fee profile selected.")
            Return False
        End If

        If cmbOffice.Text = "" Then
            MessageBox.Show("You must have an office selected.")
            Return False
        End If

        ' A header-only grid gets a row so that row 1 can be read below. The check then fails when
        ' both the first charge code and the first payment amount are zero.
        If fgBilledCodes.Rows.Count = 1 Then fgBilledCodes.Rows.Add()

        If fgBilledCodes.Rows.Count > 0 Then
            If fgBilledCodes(1, 0) = 0 And fgPayments(1, 1) = 0 Then
                MessageBox.Show("You must enter a Charge/Procedure or a Payment.")
                Return False
            End If
        Else
        End If

        'validate payment rows
        For Each xrow As Row In fgPayments.Rows
            If xrow.Index > 0 Then
                ' Row 0 is the header. A row with an amount above zero but no method fails, while
                ' rows with no amount pass.
                If xrow(0) = Nothing And Convert.ToDouble(CDec(xrow(1))) > 0 Then
                    MessageBox.Show("You must enter a payment method.")
                    Return False
                End If
            End If
        Next

        If _PatientId = 0 Then
            MessageBox.Show("There is a problem validating the patient.  Please exit the payment screen and try again.")
            Return False
        End If
        Return True
    End Function

#End Region

#Region "Fee Profiles"

    Private Sub rbBilling_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbBilling.CheckedChanged
        ' Changing the billing option reloads the fees.
        LoadFees()
        If rbOther.Checked Then
        End If
    End Sub

#End Region

#Region "events"

    ''' <summary>
    ''' Opens the patient search without blocking the form, and the chosen patient comes back
    ''' through PatientSearched.
    ''' </summary>
    Private Sub pbPatientSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPatientSearch.Click
        Dim ps As PatientSearch
        ps = New PatientSearch(PatientTab.PatientEnum.PatientPayment)
        CenterMdiWindow(ps)
        AddHandler ps.PatientSelected, AddressOf Me.PatientSearched
        ps.Show()
    End Sub

    ''' <summary>
    ''' Stores the chosen patient and reloads its details. The case id is taken from the entry
    ''' matching the selection in cmbCases, or is 0 when no case is selected.
    ''' </summary>
    Private Sub PatientSearched(ByVal PatientId As Integer, ByVal PatientName As String, ByVal PatientFromMenu As Boolean, ByVal CurrentVisitId As Integer)
        _PatientId = PatientId
        LoadPatientDetails(2)
        _CaseId = If(cmbCases.SelectedIndex >= 0, CaseId(cmbCases.SelectedIndex), 0)
    End Sub

#End Region

End Class
