' Handles barcode scans, audit text and charge pricing for the patient payment form. Keystrokes
' collected by the form's KeyPress handler become a scanned barcode, which GetScan looks up
' against the selected fee profile to add billed charge rows. Copying the latest prior payment's
' charges reloads rows, and VerifiedCopiedCharges then checks them against current pricing in
' fgAvailable. CalculateInsAmounts splits each billed row between insurance and patient in each
' row's ChargeInfo UserData. The scan handlers share form state through gTempString1,
' ScannedNumber, DebugString and bCapturingScan.
Imports System.Math
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper
Imports melralin.solutions.swdbhelper.dbHelper
Imports melralin.solutions.swwindowcontrols.swWindowControlRoutines
Imports melralin.solutions.chirowrite.patientfileform
Imports melralin.solutions.chirowrite.planprofiles
Imports melralin.solutions.swClinicalDecisions.swClinicalDecisions
Imports Microsoft.VisualBasic.CallType

Partial Public Class PatientPayment
   Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave


   ''' <summary>
   ''' Adds one billed row per cpt_codes/fee profile match for the barcode in gTempString1, prices
   ''' it and refreshes totals. An empty gTempString1 means no complete scan yet, so nothing
   ''' happens.
   ''' </summary>
   Private Sub GetScan()
      Dim lstrSql As String
      Dim lDbDataReader As SqlDataReader
      Dim thisRow As C1.Win.C1FlexGrid.Row
      Dim lTotalCharge As Decimal
      Dim lTaxAmt As Decimal
      Dim lFinalChargeAmt As Decimal
      Dim lUnits As Integer
      Dim lNewCharge As ChargeInfo
      Dim lFound As Boolean
      lFound = False


      If gTempString1 = "" Then

      Else

         ' With no data row selected in fgAvailable, the partial scan buffers are discarded and
         ' nothing is added.
         If fgAvailable.Row <= 0 Then
            DebugString = ""
            ScannedNumber = ""
            Exit Sub
         End If


         Call RemoveBlankRowFromGrid()
         lUnits = 1
         lTotalCharge = 0
         lFinalChargeAmt = 0
         lTaxAmt = 0

         ' The barcode's single quotes are doubled before being embedded in the literal. The fee
         ' comes from fee_profiles_cpt_amt for the profile currently chosen in cmbFeeProfile.
         lstrSql = "SELECT cpt.cpt_code_id, cpt.description, cpt.cpt_code, cpt.alternate_code, cpt.taxable, " & _
         "fpa.fee_amt, cpt.purchase_price, cpt.type, cpt.file_to_insurance, fpa.patient_copay " & _
         "FROM cpt_codes cpt, fee_profiles_cpt_amt fpa " & _
         "WHERE barcode = '" & gTempString1.Replace("'", "''") & "' " & _
         "AND cpt.cpt_code_id = fpa.cpt_code_id " & _
         "AND fpa.fee_profile_id = " & cmbFeeProfile.SelectedValue.ToString

         lDbDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, lstrSql)
         ' Each matching record adds its own row, so a barcode shared by several codes adds
         ' several charges.
         Do While lDbDataReader.Read
            lFound = True
            thisRow = fgBilledCodes.Rows.Add


            lNewCharge = New ChargeInfo
            lNewCharge.ChargeType = sNullToEmpty(lDbDataReader("type"))
            lNewCharge.FileToInsurance = sNullToEmpty(lDbDataReader("file_to_insurance"))
            ' GetPatientCopay receives the profile copay, with a database null mapped to -1.
            lNewCharge.PatientCopay = GetPatientCopay(intNullToEmpty(lDbDataReader("cpt_code_id")), decNullToNegativeOne(lDbDataReader("patient_copay")))
            fgBilledCodes.Rows(thisRow.Index).UserData = lNewCharge


            fgBilledCodes(thisRow.Index, 0) = intNullToEmpty(lDbDataReader("cpt_code_id"))
            fgBilledCodes(thisRow.Index, 1) = sNullToEmpty(lDbDataReader("cpt_code"))
            fgBilledCodes(thisRow.Index, 2) = sNullToEmpty(lDbDataReader("alternate_code"))
            fgBilledCodes(thisRow.Index, 3) = sNullToEmpty(lDbDataReader("description"))
            ' Scanned items always enter with one unit.
            fgBilledCodes(thisRow.Index, 4) = lUnits.ToString
            fgBilledCodes(thisRow.Index, 5) = decNullToZero(lDbDataReader("fee_amt"))
            fgBilledCodes(thisRow.Index, 6) = sNullToEmpty(lDbDataReader("taxable"))
            fgBilledCodes(thisRow.Index, 12) = decNullToZero(lDbDataReader("purchase_price"))


            DebugString = ""
            ScannedNumber = ""

            ' Line total is units times fee, plus tax only when the taxable flag is exactly "Y".
            ' For example, fee 40.00 at a _TaxRate of 0.07 gives tax 2.80 and a column-7 total of
            ' 42.80.
            lTotalCharge = lUnits * CDec(fgBilledCodes(thisRow.Index, 5))

            lTaxAmt = 0
            If CStr(fgBilledCodes(thisRow.Index, 6)) = "Y" Then
               lTaxAmt = Round(lTotalCharge * _TaxRate, 2)
            End If

            lFinalChargeAmt = lTotalCharge + lTaxAmt

            fgBilledCodes(thisRow.Index, 7) = lFinalChargeAmt

            ' Totals are recalculated after every added row, not once at the end.
            Call CalculateTotals()


         Loop
         lDbDataReader.Close()
         ' With no match, an empty row is still appended and the buffers are reset before the
         ' warning.
         If lFound = False Then
            thisRow = fgBilledCodes.Rows.Add

            DebugString = ""
            ScannedNumber = ""

            MessageBox.Show("Scanned item has unknown barcode. No Item has been added to charges.")
         End If
      End If
      ' Keeps form-level key preview on so the next scan reaches PatientPayment_KeyPress.
      Me.KeyPreview = True

   End Sub


   ''' <summary>
   ''' Builds a scan from keystrokes: Chr(12) starts capture, and Chr(10) or character code 3 ends
   ''' it. gTempString1 is cleared on every key, so GetScan only acts on the key that completes a
   ''' scan.
   ''' </summary>
   Private Sub PatientPayment_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

      gTempString1 = ""
      If e.KeyChar = Chr(12) Or Asc(e.KeyChar) = 12 Then
         bCapturingScan = True
      End If

      If gSystemDebugLevel = 1 Then
         ' In debug level 1, every key code is logged with a "^" separator, whether or not a scan
         ' is in progress.
         DebugString = DebugString & Asc(e.KeyChar).ToString & "^"
      End If


      If bCapturingScan Then

         ' The start character is stored as the first character of ScannedNumber, and the
         ' terminator is stored as the last.
         ScannedNumber = ScannedNumber & e.KeyChar
         If e.KeyChar = Chr(10) Or Asc(e.KeyChar) = 10 Or Asc(e.KeyChar) = 3 Then
            bCapturingScan = False

            If gSystemDebugLevel = 1 Then
               MessageBox.Show("Complete Scan Ascii Charactes: " & DebugString)
               ' The debug display drops only the start character, so the terminator still shows.
               MessageBox.Show("Complete Scan: " & ScannedNumber.Substring(1, ScannedNumber.Length - 1))
            End If

            ' Strips the start and terminator characters. For a buffer of Chr(12) & "123" &
            ' Chr(10), this yields "123".
            gTempString1 = ScannedNumber.Substring(1, ScannedNumber.Length - 2)

         End If


         e.Handled = False
      Else
         ' Keys typed outside a scan never reach GetScan.
         Exit Sub
      End If

      Call GetScan()


   End Sub

   ''' <summary>
   ''' Shows the logged key codes and the raw scan without its start character, then closes the
   ''' form.
   ''' </summary>
   Private Sub btnShowCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowCode.Click

      MessageBox.Show("Complete Scan Ascii Charactes: " & DebugString)
      If ScannedNumber <> "" Then
         MessageBox.Show("Complete Scan: " & ScannedNumber.Substring(1, ScannedNumber.Length - 1))
      End If
      Me.Close()


   End Sub

   Private Sub PatientPayment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      ' Starts with focus on the available-codes grid, the grid GetScan requires to have a
      ' selected row.
      fgAvailable.Focus()
   End Sub

   Private Sub pbUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.Click
      ' Reloads charges with mode 2; the date picker handler uses mode 1.
      Call LoadChargesFromVisit(2)
   End Sub

   ''' <summary>
   ''' Row 0 is skipped as the header row. Each later row becomes one audit line, with lines joined
   ''' by CRLF and no trailing separator.
   ''' </summary>
   Private Function BuildPaymentAudit(ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid) As String
      ' build a audit string from a payment line
      Dim lstrAudit As String
      Dim i As Integer

      lstrAudit = ""
      For i = 1 To fg.Rows.Count - 1
         If lstrAudit = "" Then
            lstrAudit = BuildAuditLine(i, fg)
         Else
            lstrAudit = lstrAudit & vbCrLf & BuildAuditLine(i, fg)
         End If
      Next i
      Return lstrAudit
   End Function
   ''' <summary>
   ''' Emits non-empty cells in column order. Known columns get a label and other cells appear bare,
   ''' all comma-separated with the final comma removed, e.g. "99213,Office visit,units: 2,amt: 40".
   ''' </summary>
   Private Function BuildAuditLine(ByVal RowNum As Integer, ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid) As String
      Dim lstr As String
      Dim i As Integer

      lstr = ""
      For i = 0 To fg.Cols.Count - 1
         If fg(RowNum, i) <> Nothing Then
            If fg.Cols(i).Name = "colUnits" Then
               If fg(RowNum, i).ToString <> "" Then
                  lstr = lstr & "units: " & fg(RowNum, i).ToString & ","
               End If
            ElseIf fg.Cols(i).Name = "colAmount" Then
               If fg(RowNum, i).ToString <> "" Then
                  lstr = lstr & "amt: " & fg(RowNum, i).ToString & ","
               End If
            ElseIf fg.Cols(i).Name = "colTaxable" Then
               If fg(RowNum, i).ToString <> "" Then
                  lstr = lstr & "tax: " & fg(RowNum, i).ToString & ","
               End If
            ElseIf fg.Cols(i).Name = "colTotal" Then
               If fg(RowNum, i).ToString <> "" Then
                  lstr = lstr & "total: " & fg(RowNum, i).ToString & ","
               End If
            ElseIf fg.Cols(i).Name = "colTransactionId" Then
               If fg(RowNum, i).ToString <> "" Then
                  lstr = lstr & "TransactionID: " & fg(RowNum, i).ToString & ","
               End If
            ElseIf fg.Cols(i).Name = "colAccount" Then
               If fg(RowNum, i).ToString <> "" Then
                  lstr = lstr & "Account: " & fg(RowNum, i).ToString & ","
               End If
            Else
               If fg(RowNum, i).ToString <> "" Then
                  lstr = lstr & fg(RowNum, i).ToString & ","
               End If
            End If
         End If
      Next i

      If lstr <> "" Then lstr = lstr.Substring(0, lstr.Length - 1)
      Return lstr

   End Function

   ''' <summary>
   ''' Grows the message box upward by 100 pixels so its bottom edge stays put. The height check
   ''' stops repeated focus events from growing it again.
   ''' </summary>
   Private Sub txtMessage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMessage.GotFocus
      If txtMessage.Height < 100 Then
         txtMessage.Location += New Point(0, -100)
         txtMessage.Height += 100
      End If
   End Sub

   ''' <summary>
   ''' Reverses the enlargement only when the box is currently enlarged, so calling this twice is
   ''' harmless.
   ''' </summary>
   Private Sub txtMessage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMessage.LostFocus
      If txtMessage.Height > 100 Then
         txtMessage.Location += New Point(0, 100)
         txtMessage.Height -= 100
      End If
   End Sub

   ''' <summary>
   ''' A click outside the message box bounds collapses it by calling the LostFocus handler
   ''' directly. Focus always returns to fgAvailable, even for clicks inside the box.
   ''' </summary>
   Private Sub PatientPayment_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblCurrentBalance.MouseClick, Me.MouseClick
      If e.X < txtMessage.Left Or e.X > txtMessage.Right Or e.Y < txtMessage.Top Or e.Y > txtMessage.Bottom Then
         txtMessage_LostFocus(txtMessage, System.EventArgs.Empty)
      End If
      Me.ActiveControl = Me.fgAvailable
   End Sub

   Private Sub GetCheckNumber(ByVal psCheckNumber As String)
      ' Stores the check number passed in into the form field TempCheckNumber.
      TempCheckNumber = psCheckNumber
   End Sub

   Private Sub fgAvailable_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgAvailable.DoubleClick
      ' MouseRow 0 is the header, so only double-clicks on data rows add the code.
      If fgAvailable.MouseRow > 0 Then
         pbAdd.PerformClick()
      End If
   End Sub

   ''' <summary>
   ''' After confirmation, copies the detail lines of the patient's highest-numbered non-reversed
   ''' payment on the current case, in detail_id order, into fgBilledCodes.
   ''' </summary>
   Private Sub pbCopyLastCharges_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCopyLastCharges.Click
      Dim lstrSql As String
      Dim lDbDataReader As SqlDataReader
      Dim lNewCharge As ChargeInfo
      Dim bFoundCharge As Boolean
      Dim lNewRow As Boolean
      Dim lBottomRow As C1.Win.C1FlexGrid.Row

      If MessageBox.Show("Are you sure you want to copy prior visit charges?", "Copy", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
         ' Without a case there is nothing to copy, and the message in the Else branch always
         ' appears because bFoundCharge is still False.
         If _CaseId > 0 Then
            lNewRow = True
            ' Fee profile copay comes from the profile saved on the prior payment, while units,
            ' amount and purchase price are the prior payment's own values.
            lstrSql = "select b.cpt_code_id, c.cpt_code, c.alternate_code, c.description, b.units, d.provider_id, b.amt, c.taxable, " & _
                  "b.purchase_price, c.type, c.file_to_insurance,e.patient_copay,patient_membership_id " & _
                  " from patient_payment a, patient_payment_detail b, cpt_codes c, cases d, fee_profiles_cpt_amt e " & _
                  " where a.case_id=d.case_id and d.case_id=" & _CaseId.ToString & " " & _
                  " and d.patient_id=a.patient_id and a.payment_id=b.payment_id and b.cpt_code_id>0 and b.cpt_code_id=c.cpt_code_id  " & _
                  "and a.fee_profile_id = e.fee_profile_id and c.cpt_code_id = e.cpt_code_id " & _
                  "and a.payment_id=(select max(payment_id) from patient_payment where patient_id = " & _PatientId.ToString & _
                  " and case_id = " & _CaseId.ToString & " and reversed is null) " & _
                  " order by detail_id "
            lDbDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, lstrSql)

            Do While lDbDataReader.Read
               ' Only the first copied record may reuse the grid's last row, and only when its
               ' description column is empty. Every later record appends a new row.
               If fgBilledCodes.BottomRow > 0 And lNewRow = True Then
                  If fgBilledCodes(fgBilledCodes.BottomRow, 3) = "" Then
                     lBottomRow = fgBilledCodes.Rows(fgBilledCodes.BottomRow)
                  Else
                     lBottomRow = fgBilledCodes.Rows.Add
                  End If
                  lNewRow = False
               Else
                  lBottomRow = fgBilledCodes.Rows.Add
                  lNewRow = False
               End If
               lNewCharge = New ChargeInfo
               lNewCharge.ChargeType = sNullToEmpty(lDbDataReader("type"))
               lNewCharge.FileToInsurance = sNullToEmpty(lDbDataReader("file_to_insurance"))
               lNewCharge.PatientCopay = GetPatientCopay(intNullToEmpty(lDbDataReader("cpt_code_id")), decNullToNegativeOne(lDbDataReader("patient_copay")))


               lBottomRow.UserData = lNewCharge

               lBottomRow(0) = intNullToEmpty(lDbDataReader("cpt_code_id"))
               lBottomRow(1) = sNullToEmpty(lDbDataReader("cpt_code"))
               lBottomRow(2) = sNullToEmpty(lDbDataReader("alternate_code"))
               lBottomRow(3) = sNullToEmpty(lDbDataReader("description"))
               lBottomRow(4) = intNullToEmpty(lDbDataReader("units"))
               lBottomRow(6) = sNullToEmpty(lDbDataReader("taxable"))
               lBottomRow(5) = decNullToZero(lDbDataReader("amt"))
               lBottomRow.Item("colPurchasePrice") = decNullToZero(lDbDataReader("purchase_price"))
               ' Membership marking from the prior payment applies only when a plan fee profile is
               ' active.
               If UsingPlanFeeProfile = True Then
                  If intNullToEmpty(lDbDataReader("patient_membership_id")) > 0 Then
                     lBottomRow("membership_plan") = "Y"
                     lBottomRow("patient_membership_id") = intNullToEmpty(lDbDataReader("patient_membership_id"))
                  End If
               End If

               ' A membership found by ContainsCptCodeId for this code replaces any membership id
               ' set just above.
               Dim lMembershipId As Integer = ContainsCptCodeId(intNullToEmpty(lDbDataReader("cpt_code_id")))
               If lMembershipId > 0 Then
                  lBottomRow("patient_membership_id") = lMembershipId
               End If

               bFoundCharge = True

            Loop
            lDbDataReader.Close()
            If bFoundCharge = False Then
               MessageBox.Show("No Prior Visit charges have been found.")
            End If
            ' Copied amounts are the old prices, so totals are recalculated first and then
            ' optionally compared against current pricing.
            Call CalculateTotals()
            If Not gDoNotVerifyChargesOnCopy Then
               ' verify the amt hasn't changed based on the current selected fee profile/membership
               VerifiedCopiedCharges()
            End If
         Else
            If bFoundCharge = False Then
               MessageBox.Show("No Prior Visit charges have been found.")
            End If
         End If
      End If
   End Sub

   ''' <summary>
   ''' Compares each billed row having a code id above zero with fgAvailable rows matching that id
   ''' in column 0, using fee column 4. A fee mismatch highlights the description cell. A code
   ''' missing from fgAvailable only triggers the warning. One warning covers all rows.
   ''' </summary>
   Private Sub VerifiedCopiedCharges()
      Dim thisRow As C1.Win.C1FlexGrid.Row
      Dim thatRow As C1.Win.C1FlexGrid.Row
      Dim llGoodToSave As Boolean = True
      Dim lnCptCodeId As Integer
      Dim lnFee As Decimal
      Dim lbFound As Boolean
      Dim lnIndex As Integer

      For Each thisRow In fgBilledCodes.Rows
         If thisRow.Index > 0 Then
            If thisRow(0) > 0 Then
               lnCptCodeId = thisRow(0)
               lnFee = thisRow(5)

               lbFound = False
               lnIndex = 0
               For Each thatRow In fgAvailable.Rows
                  ' lnIndex counts rows so the header row of fgAvailable is skipped.
                  If lnIndex > 0 Then
                     If thatRow(0) = lnCptCodeId Then
                        lbFound = True
                        If thatRow(4) <> lnFee Then
                           llGoodToSave = False
                           fgBilledCodes.SetCellStyle(thisRow.Index, 3, fgBilledCodes.Styles("InvalidCharge"))
                        End If
                     End If
                  End If
                  lnIndex += 1
               Next
               If Not lbFound Then
                  llGoodToSave = False
               End If

            End If
         End If
      Next
      If llGoodToSave = False Then
         MessageBox.Show("Copied charges do NOT match the current pricing.  Verify prices", "Copy Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      End If
   End Sub


   ''' <summary>
   ''' Returns the smaller of the insurance amount due and txtPayment1 when something is due.
   ''' Otherwise it returns _TotalInsuranceAmtDue as is. For example, due 50 with payment 30 returns
   ''' 30.
   ''' </summary>
   Private Function GetPatInsPayment() As Decimal
      Dim lnAmt As Decimal
      Dim lnTempAmt As Decimal

      lnAmt = _TotalInsuranceAmtDue
      If _TotalInsuranceAmtDue > 0 Then
         lnTempAmt = txtPayment1.Value
         If lnTempAmt < _TotalInsuranceAmtDue Then lnAmt = lnTempAmt

      End If

      Return lnAmt

   End Function
   ''' <summary>
   ''' Splits each billed row's line total (fee × units) into insurance and patient parts according
   ''' to _InsurPayType. Rows are handled in grid order, and _InsurCopay is consumed across them as
   ''' a running remainder. An unrecognised pay type leaves a row's ChargeInfo unchanged.
   ''' </summary>
   Private Sub CalculateInsAmounts()
      Dim thisRow As C1.Win.C1FlexGrid.Row
      Dim llGoodToSave As Boolean = True
      Dim lnChargeAmt As Decimal
      Dim lnNewInsBalance As Decimal
      Dim lnNewPatBalance As Decimal
      Dim lnTempInsAmt As Decimal
      Dim lnTempPatAmt As Decimal
      Dim lnInsRemainderCopay As Decimal
      Dim lnUnits As Integer

      lnInsRemainderCopay = _InsurCopay


      For Each thisRow In fgBilledCodes.Rows
         If thisRow.Index > 0 Then

            lnChargeAmt = thisRow(5)
            lnUnits = thisRow(4)
            lnNewInsBalance = lnChargeAmt * lnUnits
            Dim lUserData As ChargeInfo = thisRow.UserData
            ' Copay: the patient pays until the copay is used up. With copay 30 and rows of 20 and
            ' 50, the first row gives patient 20, insurance 0, remaining 10. The second gives
            ' patient 10 and insurance 40.
            If _InsurPayType = "Copay" Then
               If lnNewInsBalance >= lnInsRemainderCopay Then
                  lUserData.InsBalance = lnNewInsBalance - lnInsRemainderCopay
                  lUserData.PatBalance = lnInsRemainderCopay
                  lUserData.InsDueAmt = lUserData.InsBalance
                  lUserData.PatDueAmt = lUserData.PatBalance
                  lnInsRemainderCopay = 0
               Else
                  lUserData.InsBalance = 0
                  lUserData.PatBalance = lnNewInsBalance
                  lnInsRemainderCopay = lnInsRemainderCopay - lnNewInsBalance
                  lUserData.InsDueAmt = lUserData.InsBalance
                  lUserData.PatDueAmt = lUserData.PatBalance
               End If
               lUserData.InsPercent = 0
               lUserData.PatPercent = 0
            ElseIf _InsurPayType = "Payer %" Then
               lUserData.InsPercent = _InsurCoveragePercent
               lUserData.PatPercent = 100 - _InsurCoveragePercent
               lUserData.InsBalance = Round(lnNewInsBalance * (_InsurCoveragePercent * 0.01), 2)
               lUserData.PatBalance = lnNewInsBalance - lUserData.InsBalance
               lUserData.InsDueAmt = lUserData.InsBalance
               lUserData.PatDueAmt = lUserData.PatBalance
            ElseIf _InsurPayType = "Copay + Payer %" Then
               If lnNewInsBalance >= lnInsRemainderCopay Then
                  lUserData.InsBalance = lnNewInsBalance - lnInsRemainderCopay
                  lUserData.PatBalance = lnInsRemainderCopay
                  lnInsRemainderCopay = 0
               Else
                  lUserData.InsBalance = 0
                  lUserData.PatBalance = lnNewInsBalance
                  lnInsRemainderCopay = lnInsRemainderCopay - lnNewInsBalance
               End If
               lnTempInsAmt = lUserData.InsBalance
               lUserData.InsPercent = _InsurCoveragePercent
               lUserData.PatPercent = 100 - _InsurCoveragePercent
               If lUserData.InsBalance > 0 Then
                  lUserData.InsBalance = Round(lUserData.InsBalance * (_InsurCoveragePercent * 0.01), 2)
                  lUserData.PatBalance = lUserData.PatBalance + (lnTempInsAmt - lUserData.InsBalance)
               End If
               lUserData.InsDueAmt = lUserData.InsBalance
               lUserData.PatDueAmt = lUserData.PatBalance
            ElseIf _InsurPayType = "Payer Fixed Amount" Then
               If lnNewInsBalance >= lnInsRemainderCopay Then
                  lUserData.InsBalance = lnInsRemainderCopay
                  lUserData.PatBalance = lnNewInsBalance - lnInsRemainderCopay
                  lUserData.InsDueAmt = lUserData.InsBalance
                  lUserData.PatDueAmt = lUserData.PatBalance
                  lnInsRemainderCopay = 0
               Else
                  lUserData.InsBalance = lnNewInsBalance
                  lUserData.PatBalance = 0
                  lnInsRemainderCopay = lnInsRemainderCopay - lnNewInsBalance
                  lUserData.InsDueAmt = lUserData.InsBalance
                  lUserData.PatDueAmt = lUserData.PatBalance
               End If
               lUserData.InsPercent = 0
               lUserData.PatPercent = 0
            End If
            ' Writes the updated ChargeInfo back onto the row.
            thisRow.UserData = lUserData

         End If


      Next


   End Sub

   ''' <summary>
   ''' A date change reloads visit charges only for a new payment (_PaymentId 0) that is not being
   ''' edited.
   ''' </summary>
   Private Sub dtpPaymentDt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPaymentDt.ValueChanged
      If _EditingTransation = False Then
         If _PaymentId = 0 Then
            LoadChargesFromVisit(1)
         End If
      End If
   End Sub


End Class
