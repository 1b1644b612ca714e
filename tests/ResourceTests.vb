Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports melralin.solutions.chirowrite.patient

' The forms that read their .resx open, each grid has the columns its code addresses and
' each button image is there. Expect: "Image", or the last column index the code uses followed by
' the column names it uses; "!" marks a check column whose header must stay empty, because the
' code compares that column with True on every row, the header row too.
Public Class ResourceTests

    ''' <summary>
    ''' Each row names a form, one of its controls and what to check. An empty expectation only
    ''' checks that the form opens and that the control exists. The leading number is compared
    ''' strictly: "2" needs at least three columns, so that index 2 exists. The "ViewAppointments"
    ''' row needs at least six columns, including cb, VisitType and the others named, matched
    ''' without regard to case. Its cb header cell must also hold nothing.
    ''' </summary>
    <Theory>
    <InlineData("AdjustPatientBalances2", "btnUp", "Image")>
    <InlineData("GetInsured", "btnSearch", "Image")>
    <InlineData("PatientCasesEdit", "pbSwitch", "Image")>
    <InlineData("PatientForms", "btnUp", "Image")>
    <InlineData("PatientPayment", "pbPatientSearch", "Image")>
    <InlineData("PatientCalendar", "C1Calendar1", "")>
    <InlineData("PatientEdit", "fgPatientCustomQuestions", "2")>
    <InlineData("DXPointing", "fgSelected", "12 colType colAction")>
    <InlineData("LinkVisits", "fgAppointmentList", "2")>
    <InlineData("ViewAppointments", "fgAppointmentList", "5 !cb VisitType ProviderName ProviderId ServiceType StartTime EndTime Comments CaseId")>
    <InlineData("PatientPayment", "fgAvailable", "7 membership_plan patient_membership_id")>
    <InlineData("PatientPayment", "fgBilledCodes", "12 colCode colAltCode colDescription colUnits colAmount colTaxable colTotal colPurchasePrice icd1_id icd2_id icd3_id icd4_id icdresolved mark membership_plan patient_membership_id")>
    <InlineData("PatientPayment", "fgPayments", "1 colDescription colAmount colResult colApprovalCode colTransactionId colAccount Balance checknumber DetailId")>
    <InlineData("PatientProcedureSignatures", "fgProcedures", "2")>
    <InlineData("ReturnWindow", "fgBilledCodes", "7 colCptCodeId colCode colDescription colUnits colAmount colTaxable totalAmt colPurchasePrice returned detail_id !mark")>
    <InlineData("ReturnWindow", "fgPayments", "1 colDescription colAmount colResult colApprovalCode colTransactionId colAccount Balance")>
    <InlineData("PaymentDistribution", "fgDistribution", "5 colDate colCode colAlternateCode colDescription colAmount colDistribDt")>
    <InlineData("PatientFeeHistory", "fgFeeHistory", "7 Code Description units tax total Balance SumBalances PatBalance PatPayments PatDueAmt InsBalance InsPayments AdjustWriteoff Writeoff UnusedPaymentAmt Payment_Id TransactionId CaseId FeeProfileId appointmentid ClaimGenerated paymentdt printnote codeId DetailId colDate parent_detail_id patient_membership_bill_id patient_membership_id ApprovalCode FileToInsurance Refund reversed original InsRespType AllocatedToClaim")>
    Public Sub FormOpensWithItsResources(ByVal sForm As String, ByVal sControl As String, ByVal sExpect As String)
        ' Starts the shared database and the program's connections on the first call. Later calls
        ' only rerun the program's setup when the first connection is not open.
        TestDatabase.Connect()
        ' A name Open does not list gives Nothing, and the test then fails inside Ctl rather than
        ' at an assertion. The Using disposes the form after the checks.
        Using f As Form = Open(sForm)
            ' This resolves to the class's own reflection-based Ctl. It reads the designer
            ' property of that name rather than searching the form's control tree.
            Dim o As Object = Ctl(f, sControl)
            Assert.NotNull(o)
            If sExpect = "Image" Then
                ' This is late-bound, so any control with an Image property passes. The check
                ' fails when the resx image did not load.
                Assert.NotNull(o.Image)
            ElseIf sExpect <> "" Then
                Dim fg As C1FlexGrid = o
                Dim aWant() As String = sExpect.Split(" "c)
                ' With "12" the grid needs at least 13 columns, because column index 12 must
                ' exist.
                Assert.True(fg.Cols.Count > CInt(aWant(0)), sControl & " has " & fg.Cols.Count & " columns")
                Dim lNames As New List(Of String)
                For i As Integer = 0 To fg.Cols.Count - 1
                    ' Names are lower-cased here and in the lookup below, so "providerid" matches
                    ' a column named ProviderId.
                    lNames.Add(LCase(fg.Cols(i).Name))
                Next
                For Each s As String In aWant.Skip(1)
                    Assert.Contains(LCase(s.TrimStart("!"c)), lNames)
                    ' Row 0 is the header row. A null caption there keeps a row-by-row comparison
                    ' with True false on that row.
                    If s.StartsWith("!") Then Assert.Null(fg(0, s.Substring(1)))
                Next
            End If
        End Using
    End Sub

    <Fact>
    Public Sub MyResourcesBitmapsLoad()
        ' The base name must match the embedded Resources root. GetObject gives Nothing for a
        ' missing name, and IsType rejects that.
        Dim rm As New System.Resources.ResourceManager("melralin.solutions.chirowrite.patient.Resources", GetType(PatientPayment).Assembly)
        For Each s As String In {"Blue_pin", "Company", "Person", "Yellow_pin"}
            Assert.IsType(Of System.Drawing.Bitmap)(rm.GetObject(s))
        Next
    End Sub

    ''' <summary>
    ''' Builds each listed form with fixed arguments. Any other name falls through to Nothing.
    ''' </summary>
    Private Shared Function Open(ByVal sForm As String) As Form
        Select Case sForm
            Case "AdjustPatientBalances2" : Return New AdjustPatientBalances2(0, 0, 0D)
            Case "DXPointing" : Return New DXPointing(1, 0, Date.Today, New ArrayList)
            Case "GetInsured" : Return New GetInsured()
            Case "LinkVisits" : Return New LinkVisits(0, 0)
            Case "PatientCalendar" : Return New PatientCalendar(New DateTime() {Date.Today}, 0, 0)
            Case "PatientCasesEdit" : Return New PatientCasesEdit(0, 0)
            Case "PatientEdit" : Return New PatientEdit(0, "")
            Case "PatientFeeHistory" : Return New PatientFeeHistory(0)
            Case "PatientForms" : Return New PatientForms(0)
            Case "PatientPayment" : Return New PatientPayment(0, 0, 0, 0, 0, False, False)
            Case "PatientProcedureSignatures"
                ' its list comes from the payment screen's charge grid, read by that grid's column names
                Using fPay As New PatientPayment(0, 0, 0, 0, 0, False, False)
                    Dim fg As C1FlexGrid = Ctl(fPay, "fgBilledCodes")
                    ' One row with units, code, alternate code and description, the columns read
                    ' by name.
                    Dim r As Row = fg.Rows.Add()
                    fg(r.Index, "colUnits") = 1
                    fg(r.Index, "colCode") = "97110"
                    fg(r.Index, "colAltCode") = ""
                    fg(r.Index, "colDescription") = "Exercise"
                    Return New PatientProcedureSignatures(0, 0, "", "PatientPayment", fg)
                End Using
            Case "PaymentDistribution" : Return New PaymentDistribution(0, "0", "")
            Case "ReturnWindow" : Return New ReturnWindow(0)
            Case "ViewAppointments" : Return New ViewAppointments(0)
        End Select
        Return Nothing
    End Function

    ' the designer's Friend WithEvents control of that name
    Private Shared Function Ctl(ByVal f As Form, ByVal sName As String) As Object
        ' Friend members are not Public, so NonPublic is needed. An unknown name makes GetProperty
        ' return Nothing, and the GetValue call then throws.
        Return f.GetType().GetProperty(sName, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(f, Nothing)
    End Function

End Class
