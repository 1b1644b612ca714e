Imports C1.Win.C1FlexGrid

Partial Public Class DXPointing
    Inherits melralin.solutions.swfrmStandardSave.swfrmStandardSave

    ''' <summary>
    ''' Points every charge at the visit's diagnoses, the first four in sequence order.
    ''' </summary>
    Private Sub btnCopyICD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyICD.Click
        For Each oRow As Row In fgSelected.Rows
            If oRow.Index > 0 And oRow(0) <> Nothing Then
                For i As Integer = 0 To Math.Min(Code.Count, 4) - 1
                    fgSelected(oRow.Index, 5 + i) = Code(i)
                    fgSelected(oRow.Index, 9 + i) = DiagnosticId(i)
                Next
            End If
        Next
    End Sub

End Class
