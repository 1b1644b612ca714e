' Edits the stored balance figures of one patient payment detail row and the calculation level of
' its parent payment. The constructor takes the payment and detail ids and picks one of two modes:
' a payment-row mode where only the unused amount can be edited, or a detail mode with the
' patient, insurance, due and writeoff amounts. LoadComplete calls LoadData, which fills the text
' boxes from the database and remembers the original calculation level. ValidateForm checks
' whichever fields the mode shows. SaveComplete then calls SaveData to write those fields back and
' raises Populate so listeners can refresh.
Option Explicit On

Imports melralin.solutions.swdbhelper.dbHelper
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swfrmStandardSave

Partial Public Class AdjustPatientBalances
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave
    ''' <summary>
    ''' Set once in the constructor. It selects which fields are shown, which are validated in
    ''' ValidateForm and which columns SaveData updates.
    ''' </summary>
    Private _PaymentRow As Boolean
    ''' <summary>
    ''' Holds the calc_level value as LoadData read it. SaveData compares it with the edited text to
    ''' decide whether the parent payment needs an update.
    ''' </summary>
    Private _OrigCalcLevel As Integer

    ''' <summary>
    ''' Populate carries no data, so a handler has to requery whatever it shows after the save.
    ''' </summary>
    Public Delegate Sub PopulateEventHandler()
    Public Event Populate As PopulateEventHandler

    ''' <summary>
    ''' The ids are kept as text in the form's text boxes, and LoadData and SaveData pass that text
    ''' straight on as SQL parameter values.
    ''' </summary>
    Public Sub New(ByVal pnPaymentId As Integer, ByVal pnDetailId As Integer, ByVal Description As String, ByVal PaymentRow As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.txtDescription.Text = Description
        Me.txtPaymentId.Text = pnPaymentId.ToString
        Me.txtDetailId.Text = pnDetailId.ToString
        Me.bManualSave = True

        Me._PaymentRow = PaymentRow
        ' Payment-row mode hides every detail amount and its label, while detail mode hides only
        ' the unused amount. The calculation level box stays visible in both modes.
        If PaymentRow = True Then
            Me.txtAdjustWriteoff.Visible = False
            Me.txtInsBalance.Visible = False
            Me.txtInsPayments.Visible = False
            Me.txtPatBalance.Visible = False
            Me.txtPatDueAmt.Visible = False
            Me.txtPatPayments.Visible = False
            Me.txtWriteoff.Visible = False
            Me.SwLabel3.Visible = False
            Me.SwLabel4.Visible = False
            Me.SwLabel5.Visible = False
            Me.SwLabel6.Visible = False
            Me.SwLabel7.Visible = False
            Me.SwLabel8.Visible = False
        Else
            Me.txtUnusedAmt.Visible = False
            Me.SwLabel2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' If LoadData finds no matching row, the text boxes keep their designer values and
    ''' _OrigCalcLevel stays 0.
    ''' </summary>
    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean
        ' Put any code that needs to be run after the data has been loaded for all form objects

        LoadData()

        Me.ZTableName = "XXX"

        Return True
    End Function

    ''' <summary>
    ''' SaveData runs before Populate is raised, so listeners only see the data after both updates
    ''' have been written.
    ''' </summary>
    Public Overrides Function SaveComplete() As Boolean
        ' Put any code that needs to be run after the form data has been saved

        SaveData()
        RaiseEvent Populate()
        Return False
    End Function

    ''' <summary>
    ''' The method always returns True. Any problems are reported only through AddErrorMessage, and
    ''' the base form decides what to do with them.
    ''' </summary>
    Public Overrides Function ValidateForm() As Boolean
        ' Put any code here that requires validation prior to running a save function.  Messages added with
        ' AddErrorMessage are displayed back to the user.

        Dim nCalcLevel As Short
        ' A blank calculation level is accepted. Otherwise the text must parse as a Short, so
        ' "2.5" or "40000" adds an error.
        If Me.txtCalcLevel.Text.Trim <> "" AndAlso Short.TryParse(Me.txtCalcLevel.Text.Trim, nCalcLevel) = False Then
            Me.AddErrorMessage("Please enter a whole number for the Calculation Level field.")
        End If

        ' Payment-row mode checks only the unused amount and returns early, skipping the detail
        ' fields it hides.
        If _PaymentRow Then
            If Me.txtUnusedAmt.Text = "" Then
                Me.AddErrorMessage("Please enter a value for the Unused Amount field.")
            Else
                If IsNumeric(Me.txtUnusedAmt.Text) = False Then
                    Me.AddErrorMessage("Please enter a number for the Unused Amount field.")
                End If
            End If

            Return True
        End If

        ' Each of the seven detail amounts gets the same two checks: an empty box first, then a
        ' value that IsNumeric rejects.
        If Me.txtAdjustWriteoff.Text = "" Then
            Me.AddErrorMessage("Please enter a value for the Adjust Writeoff Amount field.")
        Else
            If IsNumeric(Me.txtAdjustWriteoff.Text) = False Then
                Me.AddErrorMessage("Please enter a number for the Adjust Writeoff Amount field.")
            End If
        End If
        If Me.txtWriteoff.Text = "" Then
            Me.AddErrorMessage("Please enter a value for the Writeoff Amount field.")
        Else
            If IsNumeric(Me.txtWriteoff.Text) = False Then
                Me.AddErrorMessage("Please enter a number for the Writeoff Amount field.")
            End If
        End If
        If Me.txtPatBalance.Text = "" Then
            Me.AddErrorMessage("Please enter a value for the Patient Balance Amount field.")
        Else
            If IsNumeric(Me.txtPatBalance.Text) = False Then
                Me.AddErrorMessage("Please enter a number for the Patient Balance Amount field.")
            End If
        End If
        If Me.txtPatPayments.Text = "" Then
            Me.AddErrorMessage("Please enter a value for the Patient Payments Amount field.")
        Else
            If IsNumeric(Me.txtPatPayments.Text) = False Then
                Me.AddErrorMessage("Please enter a number for the Patient Payments Amount field.")
            End If
        End If
        If Me.txtInsBalance.Text = "" Then
            Me.AddErrorMessage("Please enter a value for the Insurance Balance Amount field.")
        Else
            If IsNumeric(Me.txtInsBalance.Text) = False Then
                Me.AddErrorMessage("Please enter a number for the Insurance Balance Amount field.")
            End If
        End If
        If Me.txtInsPayments.Text = "" Then
            Me.AddErrorMessage("Please enter a value for the Insurance Payments Amount field.")
        Else
            If IsNumeric(Me.txtInsPayments.Text) = False Then
                Me.AddErrorMessage("Please enter a number for the Insurance Payments Amount field.")
            End If
        End If
        If Me.txtPatDueAmt.Text = "" Then
            Me.AddErrorMessage("Please enter a value for the Patient Due Amount field.")
        Else
            If IsNumeric(Me.txtPatDueAmt.Text) = False Then
                Me.AddErrorMessage("Please enter a number for the Patient Due Amount field.")
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' The query joins the detail row to patient_payment on payment_id so that calc_level comes
    ''' back with the amounts. Every amount is loaded whatever the mode, but hidden boxes are never
    ''' saved.
    ''' </summary>
    Private Sub LoadData()
        Dim dr As SqlClient.SqlDataReader
        Dim SQL As String

        SQL = "select a.unused_payment_amt, a.pat_balance,a.pat_payments, a.ins_balance, a.ins_payments, a.adjust_writeoff, a.writeoff, b.calc_level, a.pat_due_amt  "
        SQL = SQL & " from patient_payment_detail a, patient_payment b"
        SQL = SQL & " where a.payment_id = @payment_id"
        SQL = SQL & " and a.detail_id = @detail_id"
        SQL = SQL & " and a.payment_id = b.payment_id "
        dr = ExecuteReader(gDBConnection1, CommandType.Text, SQL, _
            New SqlClient.SqlParameter("@payment_id", Me.txtPaymentId.Text), _
            New SqlClient.SqlParameter("@detail_id", Me.txtDetailId.Text))
        ' Only the first returned row is used, and each amount column is passed through
        ' decNullToZero before being shown.
        If dr.Read Then
            Me.txtUnusedAmt.Text = decNullToZero(dr.Item("unused_payment_amt")).ToString
            Me.txtPatBalance.Text = decNullToZero(dr.Item("pat_balance")).ToString
            Me.txtPatPayments.Text = decNullToZero(dr.Item("pat_payments")).ToString
            Me.txtPatDueAmt.Text = decNullToZero(dr.Item("pat_due_amt")).ToString
            Me.txtInsBalance.Text = decNullToZero(dr.Item("ins_balance")).ToString
            Me.txtInsPayments.Text = decNullToZero(dr.Item("ins_payments")).ToString
            Me.txtAdjustWriteoff.Text = decNullToZero(dr.Item("adjust_writeoff")).ToString
            Me.txtWriteoff.Text = decNullToZero(dr.Item("writeoff")).ToString
            Me.txtCalcLevel.Text = smallintNullToEmpty(dr.Item("calc_level")).ToString
            ' The same calc_level value goes both to the text box and to the field, which gives
            ' SaveData a baseline to compare against.
            _OrigCalcLevel = smallintNullToEmpty(dr.Item("calc_level"))
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' The statement and its parameters depend on the mode. The values are sent as the raw text
    ''' from the boxes, so SQL Server does the conversion to the column types.
    ''' </summary>
    Private Sub SaveData()
        Dim SQL As String
        Dim params As New List(Of SqlClient.SqlParameter)
        If _PaymentRow Then
            SQL = "update patient_payment_detail set unused_payment_amt = @unused_payment_amt"
            SQL = SQL & " where payment_id = @payment_id"
            SQL = SQL & " and detail_id = @detail_id"
            params.Add(New SqlClient.SqlParameter("@unused_payment_amt", Me.txtUnusedAmt.Text))
        Else
            SQL = "update patient_payment_detail set "
            SQL = SQL & " pat_balance = @pat_balance"
            SQL = SQL & " ,pat_payments = @pat_payments"
            SQL = SQL & " ,pat_due_amt = @pat_due_amt"
            SQL = SQL & " ,ins_balance = @ins_balance"
            SQL = SQL & " ,ins_payments = @ins_payments"
            SQL = SQL & " ,adjust_writeoff = @adjust_writeoff"
            SQL = SQL & " ,writeoff = @writeoff"
            SQL = SQL & " where payment_id = @payment_id"
            SQL = SQL & " and detail_id = @detail_id"
            params.Add(New SqlClient.SqlParameter("@pat_balance", Me.txtPatBalance.Text))
            params.Add(New SqlClient.SqlParameter("@pat_payments", Me.txtPatPayments.Text))
            params.Add(New SqlClient.SqlParameter("@pat_due_amt", Me.txtPatDueAmt.Text))
            params.Add(New SqlClient.SqlParameter("@ins_balance", Me.txtInsBalance.Text))
            params.Add(New SqlClient.SqlParameter("@ins_payments", Me.txtInsPayments.Text))
            params.Add(New SqlClient.SqlParameter("@adjust_writeoff", Me.txtAdjustWriteoff.Text))
            params.Add(New SqlClient.SqlParameter("@writeoff", Me.txtWriteoff.Text))
        End If
        ' The key parameters are added after the branch so that both UPDATE statements get
        ' @payment_id and @detail_id.
        params.Add(New SqlClient.SqlParameter("@payment_id", Me.txtPaymentId.Text))
        params.Add(New SqlClient.SqlParameter("@detail_id", Me.txtDetailId.Text))
        ' The update touches at most the one row matching both ids. If no row matches, nothing is
        ' changed.
        ExecuteNonQuery(gDBConnection1, CommandType.Text, SQL, params.ToArray())

        ' The comparison is done on strings. For example, if 3 was loaded and the box now reads "
        ' 3 ", trimming gives "3", which equals "3", so no update is sent. Typing "03" instead
        ' differs from "3", so the parent row is written.
        If Me.txtCalcLevel.Text.Trim <> _OrigCalcLevel.ToString() Then
            ' calc_level is stored on patient_payment and not on the detail, so this change
            ' affects every detail row that shares the payment.
            SQL = "update patient_payment set calc_level = @calc_level where payment_id = @payment_id"
            ExecuteNonQuery(gDBConnection1, CommandType.Text, SQL, _
                New SqlClient.SqlParameter("@calc_level", Me.txtCalcLevel.Text.Trim), _
                New SqlClient.SqlParameter("@payment_id", Me.txtPaymentId.Text))
        End If
    End Sub

End Class
