Imports melralin.solutions.globals
Imports melralin.solutions.swdbhelper

''' <summary>
''' The database as the program's dbHelper reaches it through SqlClient: parameters, the T-SQL
''' batches the jobs send, errors, and the SQL Server behaviour the jobs rest on.
''' </summary>
Public Class SqlServerStandInTests

    <Fact>
    Public Sub ParameterisedInsertReadsBack()
        TestDatabase.Connect()
        ' The 20000 bytes cycle through 0 to 250, so every value fits CByte; i = 251 gives 0
        ' again.
        Dim aPic As Byte() = Enumerable.Range(0, 20000).Select(Function(i) CByte(i Mod 251)).ToArray
        ' Typed as Image so the byte array travels as binary rather than being inferred from the
        ' value.
        Dim pic As New SqlParameter("@pic", SqlDbType.Image)
        pic.Value = aPic
        ' ExecuteNonQuery returns the rows affected, 1 for this single-row insert. The apostrophe
        ' in O'Brien passes through the parameter without escaping, and DBNull.Value stores NULL.
        Assert.Equal(1, dbHelper.ExecuteNonQuery(swglobals.gDBConnection1, CommandType.Text,
            "insert into visit_biometrics (visit_id, post_signature_image, signature_text, create_dt, row_version) values (@visit_id, @pic, @sig, @dt, @rv)",
            New SqlParameter("@visit_id", 910001), pic, New SqlParameter("@sig", "O'Brien"), New SqlParameter("@dt", New Date(2024, 3, 5, 14, 30, 0)), New SqlParameter("@rv", DBNull.Value)))

        Dim dr As SqlDataReader = dbHelper.ExecuteReader(swglobals.gDBConnection1, CommandType.Text,
            "select visit_id, post_signature_image, signature_text, create_dt, row_version from visit_biometrics where visit_id = @visit_id", New SqlParameter("@visit_id", "910001"))
        Assert.True(dr.Read())
        Assert.Equal(910001, dr.GetInt32(0))
        ' Assert.Equal compares the two arrays element by element, so all 20000 bytes must come
        ' back unchanged.
        Assert.Equal(aPic, CType(dr(1), Byte()))
        Assert.Equal("O'Brien", dr.GetString(2))
        Assert.Equal(New Date(2024, 3, 5, 14, 30, 0), dr.GetDateTime(3))
        Assert.True(dr.IsDBNull(4))
        ' The reader must be closed before the next command on this connection. Without MARS,
        ' SqlClient allows one open reader per connection.
        dr.Close()
    End Sub

    ' the signature upsert of PatientProcedureSignatures: insert the first time, update after
    <Fact>
    Public Sub BatchWithIfExistsInsertsThenUpdates()
        TestDatabase.Connect()
        Dim sSQL As String = "if not exists (select * from visit_biometrics where visit_id = 910002) begin " &
            " insert into visit_biometrics (visit_id, kvisit_id, signature_text, post_treatment_signature, create_dt, row_version, update_dt) values (910002, 0, null, @sig, dbo.offsetdate(0), 1, dbo.offsetdate(0)) end " &
            " Else begin update visit_biometrics set post_treatment_signature = @sig, update_dt = dbo.offsetdate(0) where visit_id = 910002 end"
        ' The first call takes the insert branch and the second the update branch. Each touches
        ' one row, so both return 1.
        Assert.Equal(1, dbHelper.ExecuteNonQuery(swglobals.gDBConnection1, CommandType.Text, sSQL, New SqlParameter("@sig", "first")))
        Assert.Equal(1, dbHelper.ExecuteNonQuery(swglobals.gDBConnection1, CommandType.Text, sSQL, New SqlParameter("@sig", "second")))
        ' Grouping by signature gives one row per distinct value. "second|1" shows the update
        ' replaced the value in the single row, rather than a second row being inserted.
        Assert.Equal("second|1", Value(swglobals.gDBConnection1, "select post_treatment_signature + '|' + cast(count(*) as varchar(10)) from visit_biometrics where visit_id = 910002 group by post_treatment_signature"))
    End Sub

    <Fact>
    Public Sub ErrorComesBackAsSqlException()
        TestDatabase.Connect()
        Dim ex As SqlException = Assert.Throws(Of SqlException)(Sub() dbHelper.ExecuteNonQuery(swglobals.gDBConnection1, CommandType.Text, "update no_such_table set x = 1"))
        Assert.Equal(208, ex.Number)
        ' The dangling where is a syntax error. The exception comes out of ExecuteReader itself,
        ' so Close is never reached.
        Assert.Throws(Of SqlException)(Sub() dbHelper.ExecuteReader(swglobals.gDBConnection1, CommandType.Text, "select * from patient where").Close())
        ' A plain query still works, so neither failure left the shared connection unusable.
        Assert.Equal(1, CInt(Value(swglobals.gDBConnection1, "select 1")))
    End Sub

    ' SCOPE_IDENTITY() ends with its batch (PatientPayment reads it in a batch of its own); @@IDENTITY
    ' stays with the connection
    <Fact>
    Public Sub IdentityFollowsSqlServerScopes()
        TestDatabase.Connect()
        ' The insert and the scope_identity select share one batch. The select therefore sees the
        ' id just generated.
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(swglobals.gDBConnection1, CommandType.Text,
            "insert into patient_payment_detail (payment_id, amt) values (910003, 1) select cast(scope_identity() as int)")
        dr.Read()
        Dim nDetailId As Integer = dr.GetInt32(0)
        dr.Close()
        Assert.True(nDetailId > 0)
        ' A new batch is a new scope, so scope_identity is NULL here.
        Assert.True(IsDBNull(Value(swglobals.gDBConnection1, "select cast(scope_identity() as int)")))
        ' @@identity belongs to the session and still holds the id from the earlier batch.
        Assert.Equal(nDetailId, CInt(Value(swglobals.gDBConnection1, "select @@identity")))
        ' The second global connection is a separate session, so its @@identity cannot be this
        ' insert's id.
        Assert.NotEqual(nDetailId, swglobals.intNullToEmpty(Value(swglobals.gDBConnection2, "select @@identity")))
    End Sub

    ' the T-SQL the jobs send, as SQL Server runs it
    <Fact>
    Public Sub RewrittenTSqlBehavesAsSqlServer()
        TestDatabase.Connect()
        Dim conn As SqlConnection = swglobals.gDBConnection1
        ' money stays exact: 0.3 - 0.1 - 0.2 is zero, whole amounts still read as decimal
        dbHelper.ExecuteNonQuery(conn, CommandType.Text, "insert into patient_payment (payment_id, patient_id, pat_balance) values (910004, 910004, 0.3)")
        dbHelper.ExecuteNonQuery(conn, CommandType.Text, "update patient_payment set pat_balance = pat_balance - 0.1 where payment_id = 910004; update patient_payment set pat_balance = pat_balance - 0.2 where payment_id = 910004")
        ' Counting rows with a non-zero balance: 0.3 minus 0.1 minus 0.2 must leave exactly 0.
        Assert.Equal(0, CInt(Value(conn, "select count(*) from patient_payment where payment_id = 910004 and pat_balance <> 0")))
        ' The two dates are written in different forms but must compare equal to '2024-01-15'.
        ' Only then do both rows, 50 and 25, fall into the sum of 75 read below.
        dbHelper.ExecuteNonQuery(conn, CommandType.Text, "insert into insurance_payment_distribution (insurance_payment_distrib_id, payment_id, trans_amt, distrib_dt) values (910005, 910004, 50, '2024-01-15'), (910006, 910004, 25, '2024-01-15 00:00:00')")
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(conn, CommandType.Text, "select payment_id, distrib_dt, null, sum(trans_amt) from insurance_payment_distribution where payment_id = 910004 and distrib_dt = '2024-01-15' group by payment_id, distrib_dt")
        Assert.True(dr.Read())
        Assert.Equal(75D, dr.GetDecimal(3))
        dr.Close()
        ' a number glued to a keyword, isnull, '+' on strings, case-insensitive '='
        Assert.Equal(1, dbHelper.ExecuteNonQuery(conn, CommandType.Text, "update patient_payment set calc_level = 4WHERE payment_id = 910004 and isnull(reversed, 'N') = 'N'"))
        Assert.Equal("Provider, Pat", Value(conn, "select last_name + ', ' + first_name name from providers where last_name = 'PROVIDER'"))
        ' DECLARE / SELECT @v = / IF in one batch: the next image id is max + 1
        Dim sSQL As String = "declare @nMaxId int select @nMaxId = max(image_id) from patient_images if @nMaxId is null select @nMaxId = 0 select @nMaxId = @nMAxId + 1 " &
            "insert into patient_images (patient_id, image_id, image_path) values (910004, @nMaxId, 'a.pdf')"
        ' First run on an empty table: max is NULL, so the id becomes 0 + 1 = 1. The second run
        ' takes max 1 and makes 2, a difference of 1. @nMAxId must resolve to @nMaxId for this to
        ' work.
        dbHelper.ExecuteNonQuery(conn, CommandType.Text, sSQL)
        dbHelper.ExecuteNonQuery(conn, CommandType.Text, sSQL)
        Assert.Equal(1, CInt(Value(conn, "select max(image_id) - min(image_id) from patient_images where patient_id = 910004")))
    End Sub

End Class
