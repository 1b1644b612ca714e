Imports melralin.solutions.globals

Partial Public Class ScanCode

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        If gSystemDebugLevel = 1 Then btnShowCode.Visible = True

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Declarations "

    Private ScannedNumber As String = ""
    Private bCapturingScan As Boolean = False
    Private DebugString As String = ""

    Private DebugString2 As String = ""
#End Region

    Private Sub ScanCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character code 12 or 2 starts a scan, and that marker is kept as the first character of
        ' ScannedNumber.
        If e.KeyChar = Chr(12) Or Asc(e.KeyChar) = 12 Or Asc(e.KeyChar) = 2 Then
            'When we get a tab from the scanner.
            bCapturingScan = True
            ScannedNumber = ""

        End If
        If gSystemDebugLevel = 1 Then DebugString = DebugString & Asc(e.KeyChar).ToString & "^"


        If bCapturingScan = True Then
            'Send all keypress events to the scanned number.
            ScannedNumber = ScannedNumber & e.KeyChar
            ' Character code 10 or 3 ends the scan and is stored as its last character.
            If e.KeyChar = Chr(10) Or Asc(e.KeyChar) = 10 Or Asc(e.KeyChar) = 3 Then
                'Once the scan is complete gather all the information of the scanned number.
                bCapturingScan = False
                If gSystemDebugLevel = 1 Then
                    MessageBox.Show("Complete Scan Ascii Charactes: " & DebugString)


                    MessageBox.Show("Complete Scan: " & ScannedNumber.Substring(1, (ScannedNumber.Length - 1)))
                End If

                ' Strips both markers: code 2, "1234", code 3 gives "1234".
                gTempString1 = ScannedNumber.Substring(1, (ScannedNumber.Length - 2))
                ' In debug mode the window stays open so btnShowCode can show the codes again.
                If gSystemDebugLevel = 1 Then


                Else
                    Me.Close()

                End If

            End If
            e.Handled = False
        Else
            ' Keys outside a scan are swallowed; KeyPreview sends every key here first.
            e.Handled = True
        End If

    End Sub
    Private Sub btnShowCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowCode.Click
        MessageBox.Show("Complete Scan Ascii Charactes: " & DebugString)
        If ScannedNumber.Length > 0 Then MessageBox.Show("Complete Scan: " & ScannedNumber.Substring(1, (ScannedNumber.Length - 1)))
        Me.Close()
    End Sub


End Class
