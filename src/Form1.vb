''' <summary>
''' Editor for one evidence card. Item 0 of the source list is a raw text block, item 1 a section
''' header, and every other item ends in its Sources column within its last six characters.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Switches between the compact size and the expanded one, which gives room to the summary
    ''' and the evidence text.
    ''' </summary>
    Public Sub ToggleExpand()
        ' Grow is +60 while the summary box is compact and -60 once it is taller than 20, so each
        ' call flips the state. For example, a height of 20 becomes 80, and 80 goes back to 20.
        Dim Grow As Integer = 60
        If TextBox3.Height > 20 Then Grow = -60
        TextBox3.Height += Grow
        Label8.Top += Grow
        RichTextBox1.Top += Grow
        ' The window changes by four times the box's step, 240 pixels each way. The label and the
        ' evidence box shift by the same 60 so they stay below the summary.
        Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width, Me.ClientSize.Height + Grow * 4)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ToggleExpand()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Index 0 is the new-impact placeholder, so any other choice is a real impact and needs
        ' nothing here.
        If ComboBox2.SelectedIndex <> 0 Then Exit Sub
        Dim ImpactName As String = Trim(InputBox("Name of the new impact:", "New impact"))
        If ImpactName = "" Then
            ' An empty or cancelled answer clears the choice rather than leaving the placeholder
            ' selected. This re-fires the handler with -1, which exits at once.
            ComboBox2.SelectedIndex = -1
        Else
            ' Items.Add returns the new item's index. Selecting it fires this handler again, which
            ' exits because that index is not 0.
            ComboBox2.SelectedIndex = ComboBox2.Items.Add(ImpactName)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Errors As String
        Dim Flag As Boolean = False

        ' Each check below adds one line only when its field is empty and the matching standard is
        ' checked in FOptions. Flag records that at least one line was added.
        Errors = "You are missing the following required items:" & vbCr
        If ComboBox1.SelectedIndex = -1 And FOptions.Standards_Source.Checked = True Then
            Flag = True
            Errors = Errors & "    Source" & vbCr
        End If
        If TextBox1.Text = "" And FOptions.Standards_Tag.Checked = True Then
            Flag = True
            Errors = Errors & "    Tag" & vbCr
        End If
        If RichTextBox1.Text = "" And FOptions.Standards_Evidence.Checked = True Then
            Flag = True
            Errors = Errors & "    Evidence" & vbCr
        End If
        If ComboBox3.Text = "" And FOptions.Standards_Category.Checked = True Then
            Flag = True
            Errors = Errors & "    Category" & vbCr
        End If
        ' Index 0 is the placeholder, so only an index of 1 or more counts as a chosen impact.
        If ComboBox2.SelectedIndex < 1 And FOptions.Standards_Impact.Checked = True Then
            Flag = True
            Errors = Errors & "    Impact" & vbCr
        End If
        If TextBox2.Text = "" And FOptions.Standards_PageNumber.Checked = True Then
            Flag = True
            Errors = Errors & "    Page Number" & vbCr
        End If
        If TextBox3.Text = "" And FOptions.Standards_Summary.Checked = True Then
            Flag = True
            Errors = Errors & "    Summary" & vbCr
        End If

        ' With Standards_Flag checked, the card is still saved after the notice. Otherwise the
        ' form stays open and nothing is stored.
        If Flag = True Then
            If FOptions.Standards_Flag.Checked = True Then
                Errors = Errors & "Evidence using this source will be flagged as incomplete."
                MsgBox(Errors, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Missing items")
            Else
                Errors = Errors & "Please correct these omissions."
                MsgBox(Errors, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Missing items")
                Exit Sub
            End If
        End If

        ' Column 0 is "TEXT", "HEAD" or the source number; "0" stands for no source.
        Dim Card(7) As Object
        ' A source item ends in its number within its last six characters. Val of that tail gives
        ' the number, Str turns 3 into " 3", and Trim leaves "3".
        Select Case ComboBox1.SelectedIndex
            Case -1 : Card(0) = "0"
            Case 0 : Card(0) = "TEXT"
            Case 1 : Card(0) = "HEAD"
            Case Else : Card(0) = Trim(Str(Val(Strings.Right(ComboBox1.SelectedItem, 6))))
        End Select
        Card(1) = TextBox1.Text
        Card(2) = RichTextBox1.Text
        Card(3) = ComboBox3.Text
        Card(4) = ComboBox4.Text
        Card(5) = TextBox2.Text
        Card(6) = ""
        ' Only a real impact is stored, so the placeholder or no choice leaves column 6 empty.
        If ComboBox2.SelectedIndex > 0 Then Card(6) = ComboBox2.Text
        Card(7) = TextBox3.Text

        ' Editing overwrites the row at the grid's current index, so that index must still be the
        ' card that was opened. Every exit from this form re-enables the grid.
        If EvidenceNewTrue = True Then
            Evidence.Rows.Add(Card)
        Else
            Evidence.Rows(FForm3.DataGrid1.CurrentRowIndex).ItemArray = Card
        End If
        FileModified = True
        FForm3.DataGrid1.Enabled = True
        Me.Hide()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FForm3.DataGrid1.Enabled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Cancelling the close keeps the single form instance for reuse, and the grid is re-enabled
    ''' just as the Cancel button does.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        e.Cancel = True
        FForm3.DataGrid1.Enabled = True
        Me.Hide()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim count As Integer
        ' Sets the new-source flags, empties every FForm2 field and unchecks every author before
        ' this form is swapped for FForm2.
        SourceNewTrue = True
        SourceIndependentTrue = False
        FForm2.TextBox1.Text = ""
        FForm2.TextBox2.Text = ""
        FForm2.TextBox4.Text = ""
        FForm2.TextBox5.Text = ""
        FForm2.TextBox6.Text = ""
        FForm2.TextBox7.Text = ""
        FForm2.RichTextBox1.Text = ""
        For count = 0 To FForm2.CheckedListBox1.Items.Count - 1
            FForm2.CheckedListBox1.SetItemChecked(count, False)
        Next
        FForm2.RichTextBox1.Visible = False
        ' Mode "2" goes with the hidden RichTextBox1. Only mode "1" shows it, as Button4 does for
        ' a stored source.
        SourceEntryMode = "2"
        Me.Hide()
        FForm2.Show()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Indexes 0 and 1 are the raw-text and header entries, which have no source to edit.
        If ComboBox1.SelectedIndex < 2 Then Exit Sub
        Dim count As Integer
        ' The number from the item's last six characters selects the column of Sources. Rows 1, 2
        ' and 4 to 8 fill the fields, and row 3 is the entry mode.
        Dim Source As Integer = Val(Strings.Right(ComboBox1.SelectedItem, 6))
        SourceNewTrue = False
        SourceIndependentTrue = False
        FForm2.TextBox1.Text = Sources(1, Source)
        FForm2.TextBox2.Text = Sources(2, Source)
        FForm2.TextBox4.Text = Sources(4, Source)
        FForm2.TextBox5.Text = Sources(5, Source)
        FForm2.TextBox6.Text = Sources(6, Source)
        FForm2.TextBox7.Text = Sources(7, Source)
        FForm2.RichTextBox1.Text = Sources(8, Source)
        SourceEntryMode = Sources(3, Source)
        FForm2.RichTextBox1.Visible = (SourceEntryMode = "1")
        ' Row 9 lists the source's authors by Authors column, each ended by Chr(1).
        For count = 0 To FForm2.CheckedListBox1.Items.Count - 1
            ' Each author is unchecked first, then checked if any piece of row 9 has the number in
            ' that item's last six characters. Blank pieces, such as the one after the final
            ' Chr(1), are skipped. For example, " 1" & Chr(1) & " 2" & Chr(1) checks authors 1 and
            ' 2.
            FForm2.CheckedListBox1.SetItemChecked(count, False)
            For Each Author As String In Split(Sources(9, Source), Chr(1))
                If Trim(Author) <> "" AndAlso Val(Author) = Val(Strings.Right(FForm2.CheckedListBox1.Items(count), 6)) Then FForm2.CheckedListBox1.SetItemChecked(count, True)
            Next
        Next
        Me.Hide()
        FForm2.Show()
    End Sub

End Class
