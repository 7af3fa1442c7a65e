Public Class Find

    ''' <summary>
    ''' Looks through all eight columns, ignoring case, from the row after the grid's current row,
    ''' wrapping round, and makes the first row holding the text the current, selected row.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then Exit Sub
        Dim Count, Row, Column, Other As Integer
        For Count = 1 To Evidence.Rows.Count
            Row = (FForm3.DataGrid1.CurrentRowIndex + Count) Mod Evidence.Rows.Count
            For Column = 0 To 7
                If InStr(1, Evidence.Rows(Row).Item(Column), TextBox1.Text, CompareMethod.Text) > 0 Then
                    For Other = 0 To Evidence.Rows.Count - 1
                        FForm3.DataGrid1.UnSelect(Other)
                    Next
                    FForm3.DataGrid1.CurrentRowIndex = Row
                    FForm3.DataGrid1.Select(Row)
                    Exit Sub
                End If
            Next
        Next
        MsgBox("""" & TextBox1.Text & """ was not found.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Find")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Hide()
    End Sub

    Private Sub Find_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = True
        Me.Hide()
    End Sub

End Class
