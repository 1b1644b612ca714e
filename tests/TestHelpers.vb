Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports PdfSharp.Pdf
Imports melralin.solutions.chirowrite.patient
Imports melralin.solutions.globals.swglobals
Imports melralin.solutions.swdbhelper

' What the test classes share: SQL through the program's dbHelper (@p0, @p1 ... in order), rows, the
' forms' controls and hidden members, and the modal dialogs a job shows.
Friend Module TestHelpers

    Friend Declare Sub XC_StandInApprove Lib "XCClient.dll" (ByVal nOn As Integer)

    Private Function Params(ByVal a() As Object) As SqlParameter()
        Return a.Select(Function(v, i) New SqlParameter("@p" & i, If(v, DBNull.Value))).ToArray
    End Function

    Friend Sub Exec(ByVal sSQL As String, ByVal ParamArray a() As Object)
        dbHelper.ExecuteNonQuery(gDBConnection1, CommandType.Text, sSQL, Params(a))
    End Sub

    ' the first column of the first row, Nothing without a row
    Friend Function Value(ByVal sSQL As String, ByVal ParamArray a() As Object) As Object
        Return Value(gDBConnection1, sSQL, a)
    End Function

    Friend Function Value(ByVal conn As SqlConnection, ByVal sSQL As String, ByVal ParamArray a() As Object) As Object
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(conn, CommandType.Text, sSQL, Params(a))
        Dim o As Object = Nothing
        If dr.Read Then o = dr(0)
        dr.Close()
        Return o
    End Function

    Friend Function Rows(ByVal sSQL As String, ByVal ParamArray a() As Object) As List(Of Object())
        Dim aRows As New List(Of Object())
        Dim dr As SqlDataReader = dbHelper.ExecuteReader(gDBConnection1, CommandType.Text, sSQL, Params(a))
        While dr.Read
            Dim aRow(dr.FieldCount - 1) As Object
            dr.GetValues(aRow)
            aRows.Add(aRow)
        End While
        dr.Close()
        Return aRows
    End Function

    ' a new patient of that name, on the test database
    Friend Function NewPatient(ByVal sFirstName As String, ByVal sLastName As String) As Integer
        TestDatabase.Connect()
        Dim n As Integer = GetKey("patient", "patient_id")
        Exec("INSERT INTO patient (patient_id, first_name, last_name) VALUES (@p0, @p1, @p2)", n, sFirstName, sLastName)
        Return n
    End Function

    Friend Function OpenForms() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form).ToList
    End Function

    Friend Function Show(Of T As Form)(ByVal f As T) As T
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' the window of type T that act opens
    Friend Function Opened(Of T As Form)(ByVal act As Action) As T
        Dim aOld As List(Of Form) = OpenForms()
        act()
        Application.DoEvents()
        Return OpenForms().Except(aOld).OfType(Of T).Single
    End Function

    Friend Function Ctl(Of T As Control)(ByVal f As Form, ByVal sName As String) As T
        Return CType(f.Controls.Find(sName, True)(0), T)
    End Function

    ' clicks a button, first opening the tab page it is on
    Friend Sub Press(ByVal f As Form, ByVal sName As String)
        Dim b As Button = Ctl(Of Button)(f, sName)
        Dim c As Control = b
        While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        End While
        b.PerformClick()
    End Sub

    Friend Function ReportText(ByVal rv As SchedulerShared.ReportViewer) As String
        Return rv.Controls.OfType(Of TextBox).Single.Text
    End Function

    Friend Function Menu(ByVal f As Form, ByVal sName As String) As MenuItem
        Return CType(f.GetType.GetProperty(sName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), MenuItem)
    End Function

    ' calls a method the object hides (a protected On... handler, a form's private event handler)
    Friend Function Invoke(ByVal o As Object, ByVal sMethod As String, ByVal ParamArray a() As Object) As Object
        Return o.GetType.GetMethod(sMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, a)
    End Function

    ' a stroke drawn with the mouse (left button down, moves, up)
    Friend Sub Draw(ByVal c As Control, ByVal ParamArray aPoints() As Point)
        For i As Integer = 0 To aPoints.Length - 1
            Invoke(c, If(i = 0, "OnMouseDown", "OnMouseMove"), New MouseEventArgs(MouseButtons.Left, 1, aPoints(i).X, aPoints(i).Y, 0))
        Next
        Invoke(c, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, aPoints.Last.X, aPoints.Last.Y, 0))
    End Sub

    ' runs the main window's Open item sJob and, in the list it shows, opens the line holding sLine
    ' (none: the list is closed), answering its messages; returns the list's lines
    Friend Function PickIn(ByVal mw As MainWindow, ByVal sJob As String, ByVal sLine As String) As List(Of String)
        Dim aLines As New List(Of String)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   Dim lb As ListBox = OpenForms().Where(Function(f) f.Modal).SelectMany(Function(f) f.Controls.OfType(Of ListBox)).FirstOrDefault
                                   If lb Is Nothing OrElse aLines.Count > 0 Then Return
                                   aLines.AddRange(lb.Items.Cast(Of String))
                                   lb.SelectedIndex = aLines.FindIndex(Function(s) s.Contains(sLine))
                                   lb.FindForm.DialogResult = If(lb.SelectedIndex < 0, DialogResult.Cancel, DialogResult.OK)
                               End Sub
            t.Start()
            Answering(Sub() Invoke(mw, sJob), DialogResult.OK)
        End Using
        Return aLines
    End Function

    ' runs job and answers its modal dialogs: each message box with answer, each card message with its
    ' second option; returns their texts (a message box's with its caption first when bCaption)
    Friend Function Answering(ByVal job As Action, Optional ByVal answer As DialogResult = DialogResult.Yes, Optional ByVal bCaption As Boolean = False) As List(Of String)
        Dim aShown As New List(Of String)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In OpenForms()
                                       If f.GetType.Name = "MessageBoxForm" AndAlso f.DialogResult = DialogResult.None Then
                                           Dim fi As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                           aShown.Add(If(bCaption, f.Text & ": ", "") & If(fi Is Nothing, "", sNullToEmpty(fi.GetValue(f))))
                                           f.DialogResult = answer
                                       ElseIf TypeOf f Is TransactionMessage Then
                                           aShown.Add(Ctl(Of Control)(f, "lbMessage").Text)
                                           Press(f, "pbButtonB")
                                       End If
                                   Next
                               End Sub
            t.Start()
            job()
        End Using
        Return aShown
    End Function

    ' a form of the list, described as sName and its id, whose PDF (named sName in lower case) has the
    ' text field patient_name, the signature field patient_sig and the text fields aMore; returns its id
    Friend Function MakeForm(ByVal sName As String, ByVal ParamArray aMore() As String) As Integer
        Dim nFormId As Integer = GetKey("form_groups_details", "form_id")
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "forms" & nFormId)
        Dim doc As New PdfDocument
        Dim page As PdfPage = doc.AddPage()
        Dim aFields As New PdfArray(doc)
        For Each sField As String In {"patient_name", "patient_sig"}.Concat(aMore)
            Dim w As New PdfDictionary(doc)
            w.Elements("/Subtype") = New PdfName("/Widget")
            w.Elements("/FT") = New PdfName(If(sField = "patient_sig", "/Sig", "/Tx"))
            w.Elements("/T") = New PdfString(sField)
            w.Elements("/DA") = New PdfString("/Helv 12 Tf 0 g")
            w.Elements("/Rect") = New PdfRectangle(New PdfSharp.Drawing.XRect(72, aFields.Elements.Count * 100 + 500, 250, 40))
            doc.Internals.AddObject(w)
            aFields.Elements.Add(w.Reference)
        Next
        page.Elements("/Annots") = aFields
        Dim form As New PdfDictionary(doc)
        form.Elements("/Fields") = aFields.Clone
        doc.Internals.AddObject(form)
        doc.Internals.Catalog.Elements("/AcroForm") = form.Reference
        Directory.CreateDirectory(sDir)
        doc.Save(Path.Combine(sDir, LCase(sName) & ".pdf"))
        Exec("INSERT INTO form_groups_details (form_id, description, file_path, image_type_id) VALUES (@p0, @p1, @p2, 1)", nFormId, sName & " " & nFormId, sDir & "\" & LCase(sName) & ".pdf")
        Return nFormId
    End Function

End Module

''' <summary>A test class whose tests open windows: each window a test leaves open is closed after it, any question answered Yes.</summary>
Public MustInherit Class FormTests
    Implements IDisposable

    Private ReadOnly aBefore As List(Of Form) = OpenForms()

    Public Sub Dispose() Implements IDisposable.Dispose
        Answering(Sub() OpenForms().Except(aBefore).ToList.ForEach(Sub(f) f.Close()))
    End Sub

End Class

''' <summary>
''' The desktop's document opener and mail handler replaced for the tests: an xdg-open and an xdg-email
''' first on PATH that write each path or link they are handed to a list instead of opening a program.
''' </summary>
Friend NotInheritable Class FakeViewer

    Private Shared sList As String

    ''' <summary>Runs the job and returns the paths and links handed on meanwhile.</summary>
    Friend Shared Function Opened(ByVal job As Action) As String()
        If sList Is Nothing Then
            Dim sDir As String = Path.Combine(Path.GetTempPath(), "viewer" & Process.GetCurrentProcess.Id)
            Directory.CreateDirectory(sDir)
            sList = Path.Combine(sDir, "opened.txt")
            For Each sOpener As String In {"xdg-open", "xdg-email"}
                File.WriteAllText(Path.Combine(sDir, sOpener), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & sList & """" & vbLf)
                Process.Start("chmod", "+x """ & Path.Combine(sDir, sOpener) & """").WaitForExit()
            Next
            Environment.SetEnvironmentVariable("PATH", sDir & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        File.Delete(sList)
        job()
        Dim dtUntil As Date = Now.AddSeconds(5)
        Do Until (File.Exists(sList) AndAlso New FileInfo(sList).Length > 0) OrElse Now > dtUntil
            Threading.Thread.Sleep(50)
        Loop
        Return If(File.Exists(sList), File.ReadAllLines(sList), New String() {})
    End Function

End Class
