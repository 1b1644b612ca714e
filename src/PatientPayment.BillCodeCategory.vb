Imports System.Data.SqlClient
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper

Partial Public Class PatientPayment
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    ''' <summary>
    ''' The index in cmbCategories of the category holding the first code charged on the
    ''' appointment's visit; -1 without an appointment or such a category.
    ''' </summary>
    Private Function GetbillCodeCategory() As Integer
        Dim nCategoryId As Integer = -1
        If _AppointmentId = 0 Then Return -1
        Dim sSQL As String = "select c.category_id from visits v, phys_exam_charges a, categories_mapping c " &
            "where v.appointment_id = @appointment_id and a.visit_id = v.visit_id and c.mapped_id = a.cpt_code_id and c.cat_type = 'CPT' order by a.charge_id"
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL, New SqlParameter("@appointment_id", _AppointmentId))
        If dr.Read Then nCategoryId = intNullToEmpty(dr(0))
        dr.Close()
        For i As Integer = 0 To CategoryId.Count - 1
            If intNullToEmpty(CategoryId(i)) = nCategoryId Then Return i
        Next
        Return -1
    End Function

End Class
