Imports melralin.solutions.globals
Imports melralin.solutions.swdbhelper
Imports melralin.solutions.chirowrite.patient

' The base save form (swfrmStandardSave) through GuarantorsEdit, a form bound to table guarantor.
Public Class BaseFormTests

    Private Shared Function Find(ByVal frm As Form, ByVal sName As String) As Control
        ' Find searches child controls at every depth and takes the first match, and it throws
        ' when no control has the name.
        Return frm.Controls.Find(sName, True)(0)
    End Function

    Private Shared Function ReadValue(ByVal sSQL As String, ByVal ParamArray prms() As SqlParameter) As Object
        Dim oValue As Object = Nothing
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(swglobals.gDBConnection1, CommandType.Text, sSQL, prms)
        ' ReadValue gives Nothing when no row comes back and DBNull.Value when the first column is
        ' null.
        If dr.Read Then oValue = dr(0)
        ' The reader is closed before returning, since an open reader on the shared connection
        ' would block the next command on it.
        dr.Close()
        Return oValue
    End Function

    Private Shared Function AddGuarantor(ByVal sLastName As String) As Integer
        Dim nId As Integer = swglobals.GetKey("guarantor", "guarantor_id")
        ' The seeded phone already fills the mask and sex is 'Female', which the load test checks
        ' against txtPhone1 and rbFemale.
        dbHelper.ExecuteNonQuery(swglobals.gDBConnection1, CommandType.Text,
            "INSERT INTO guarantor (guarantor_id, first_name, last_name, sex, phone_1) VALUES (@id, 'Ann', @last, 'Female', '(555) 123-4567')",
            New SqlParameter("@id", nId), New SqlParameter("@last", sLastName))
        Return nId
    End Function

    <Fact>
    Public Sub BoundFormLoadsItsRow()
        TestDatabase.Connect()
        Dim nId As Integer = AddGuarantor("Loadrow")
        Using frm As New GuarantorsEdit(nId)
            frm.Show()
            Assert.False(frm.bNew)
            Assert.Equal("Loadrow", Find(frm, "txtLastName").Text)
            Assert.Equal("(555) 123-4567", Find(frm, "txtPhone1").Text)
            Assert.True(CType(Find(frm, "rbFemale"), RadioButton).Checked)
        End Using
    End Sub

    <Fact>
    Public Sub ChangedFieldSavesBack()
        TestDatabase.Connect()
        Dim nId As Integer = AddGuarantor("Before")
        Using frm As New GuarantorsEdit(nId)
            frm.Show()
            Find(frm, "txtLastName").Text = "After"
            CType(Find(frm, "rbMale"), RadioButton).Checked = True
            Assert.True(frm.SaveForm())
        End Using
        Assert.Equal("After", ReadValue("SELECT last_name FROM guarantor WHERE guarantor_id = @id", New SqlParameter("@id", nId)))
        Assert.Equal("Male", ReadValue("SELECT sex FROM guarantor WHERE guarantor_id = @id", New SqlParameter("@id", nId)))
        ' first_name was not touched, so the save must keep it as 'Ann' while writing the two
        ' changed fields.
        Assert.Equal("Ann", ReadValue("SELECT first_name FROM guarantor WHERE guarantor_id = @id", New SqlParameter("@id", nId)))
    End Sub

    <Fact>
    Public Sub SecondSaveWritesAFieldChangedBack()
        TestDatabase.Connect()
        Dim nId As Integer = AddGuarantor("First")
        Using frm As New GuarantorsEdit(nId)
            frm.Show()
            Find(frm, "txtLastName").Text = "Second"
            Assert.True(frm.SaveForm())
            Find(frm, "txtLastName").Text = "First"
            ' 'First' equals the value the form loaded, and this second save must still write it
            ' over the 'Second' stored by the first save.
            Assert.True(frm.SaveForm())
        End Using
        Assert.Equal("First", ReadValue("SELECT last_name FROM guarantor WHERE guarantor_id = @id", New SqlParameter("@id", nId)))
    End Sub

    <Fact>
    Public Sub NewRowGetsItsKey()
        TestDatabase.Connect()
        ' An id of 0 opens the form on a new row, as the bNew assert checks.
        Using frm As New GuarantorsEdit(0)
            frm.Show()
            Assert.True(frm.bNew)
            Find(frm, "txtLastName").Text = "Newkey"
            Assert.True(frm.SaveForm())
            Dim oId As Object = ReadValue("SELECT guarantor_id FROM guarantor WHERE last_name = 'Newkey'")
            Assert.True(CInt(oId) > 0)
            ' After saving, the form must show the key it was given in txtGuarantorId.
            Assert.Equal(oId.ToString, Find(frm, "txtGuarantorId").Text)
        End Using
    End Sub

    <Fact>
    Public Sub FailedValidationStopsTheSave()
        TestDatabase.Connect()
        Using frm As New GuarantorsEdit(0)
            frm.Show()
            Find(frm, "txtFirstName").Text = "Nolastname"
            ' No last name is given, so SaveForm returns False and the next check expects no row
            ' to have been written.
            Assert.False(frm.SaveForm())
        End Using
        Assert.Null(ReadValue("SELECT guarantor_id FROM guarantor WHERE first_name = 'Nolastname'"))
    End Sub

    <Fact>
    Public Sub IncompleteMaskedFieldStopsTheSave()
        TestDatabase.Connect()
        Dim nId As Integer = AddGuarantor("Masked")
        Using frm As New GuarantorsEdit(nId)
            frm.Show()
            ' The underscores are unfilled mask positions, so the save is refused and the stored
            ' phone stays unchanged.
            Find(frm, "txtPhone1").Text = "(555) 12_-____"
            Assert.False(frm.SaveForm())
        End Using
        Assert.Equal("(555) 123-4567", ReadValue("SELECT phone_1 FROM guarantor WHERE guarantor_id = @id", New SqlParameter("@id", nId)))
    End Sub

End Class
