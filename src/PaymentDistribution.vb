' A form that lists how one payment detail was distributed. The constructor stores the payment and
' detail ids and shows the given description. When LoadComplete runs, Populate clears the grid and
' adds one row for each matching distribution record in the database.
Imports Melralin.Solutions.swfrmStandard
Imports Melralin.Solutions.swWindowControls
Imports Melralin.Solutions.swdbhelper
Imports Melralin.Solutions.globals.swglobals

Public Class PaymentDistribution
    Inherits Melralin.Solutions.swfrmStandard.swfrmStandard

    Private _PaymentId As Integer
    Private _DetailId As Integer


    Public Sub New(ByVal PaymentId As Integer, ByVal DetailId As String, ByVal Description As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        _PaymentId = PaymentId
        ' DetailId arrives as a string, and CInt throws here if it is not numeric.
        _DetailId = CInt(DetailId)

        txtDescription.Text = Description

    End Sub

    Public Overrides Function LoadComplete(ByVal bnew As Boolean) As Boolean

        Populate()


    End Function

    Private Sub Populate()

        ' Keeps row 0, the header, and drops every later row, so loading again replaces rows
        ' instead of appending them.
        fgDistribution.Rows.RemoveRange(1, fgDistribution.Rows.Count - 1)

        Dim dr As SqlClient.SqlDataReader
        Dim sSql As String

        sSql = "select c.payment_dt, d.cpt_code_id, d.cpt_code, d.alternate_code, d.description, a.trans_amt, a.distrib_dt "
        sSql &= " from insurance_payment_distribution a, patient_payment_detail b, patient_payment c, cpt_codes d  "
        ' The orig ids pick out distributions that came from this payment detail, and the joins
        ' reach each target detail's payment date and code.
        sSql = sSql & " where orig_payment_id = " & _PaymentId.ToString
        sSql = sSql & " and orig_detail_id = " & _DetailId.ToString
        sSql &= " and a.payment_id = b.payment_id and a.detail_id = b.detail_id"
        sSql &= " and b.payment_id = c.payment_id "
        sSql &= " and b.cpt_code_id = d.cpt_code_id "
        ' Sorts by the first and third selected columns, payment_dt and then cpt_code.
        sSql &= " order by 1,3 "

        dr = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSql)
        Do While dr.Read
            Dim NewRow As C1.Win.C1FlexGrid.Row = fgDistribution.Rows.Add
            NewRow("colDate") = dtNullToEmpty(dr("payment_dt"))
            NewRow("colCode") = sNullToEmpty(dr("cpt_code"))
            NewRow("colAlternateCode") = sNullToEmpty(dr("alternate_code"))
            NewRow("colDescription") = sNullToEmpty(dr("description"))
            NewRow("colAmount") = decNullToZero(dr("trans_amt"))
            NewRow("colDistribDt") = dtNullToEmpty(dr("distrib_dt"))
        Loop
        dr.Close()

    End Sub


End Class
