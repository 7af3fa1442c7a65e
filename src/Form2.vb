''' <summary>
''' Edits one source record and its list of authors, storing both in the shared Sources and Authors
''' arrays. Each author and each source occupies one column of its array. The entries shown in
''' CheckedListBox1 and in FForm1.ComboBox1 end with that column number, so every lookup reads it
''' back with Val of the entry's last six characters. The author buttons add, update or blank a
''' column; Button4 writes the source, records the ticked authors' columns in row 9, relabels
''' FForm1's combo box and sets FileModified. Leaving by Button5, Button4 or the close box only
''' hides the form, and FForm1 is shown again unless SourceIndependentTrue is set.
''' </summary>
Public Class Form2

    ''' <summary>
    ''' Offers a copy effect only when the dragged data carries text. With None the drop is refused
    ''' and the matching DragDrop handler never runs, so that handler can assume text is present.
    ''' </summary>
    Private Sub TextBox1_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox1.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TextBox1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox1.DragDrop
        ' A drop replaces the whole content of the box rather than inserting at the caret.
        TextBox1.Text = e.Data.GetData(DataFormats.Text).ToString()
    End Sub

    ''' <summary>
    ''' TextBox2, 4, 5, 6, 7, 9, 10 and 11 repeat the same pair: accept text only, then replace the
    ''' box content on drop.
    ''' </summary>
    Private Sub TextBox2_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox2.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TextBox2_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox2.DragDrop
        TextBox2.Text = e.Data.GetData(DataFormats.Text).ToString()
    End Sub

    Private Sub TextBox4_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox4.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TextBox4_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox4.DragDrop
        TextBox4.Text = e.Data.GetData(DataFormats.Text).ToString()
    End Sub

    Private Sub TextBox5_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox5.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TextBox5_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox5.DragDrop
        TextBox5.Text = e.Data.GetData(DataFormats.Text).ToString()
    End Sub

    Private Sub TextBox6_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox6.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TextBox6_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox6.DragDrop
        TextBox6.Text = e.Data.GetData(DataFormats.Text).ToString()
    End Sub

    Private Sub TextBox7_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox7.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TextBox7_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox7.DragDrop
        TextBox7.Text = e.Data.GetData(DataFormats.Text).ToString()
    End Sub

    Private Sub TextBox9_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox9.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TextBox9_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox9.DragDrop
        TextBox9.Text = e.Data.GetData(DataFormats.Text).ToString()
    End Sub

    Private Sub TextBox10_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox10.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TextBox10_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox10.DragDrop
        TextBox10.Text = e.Data.GetData(DataFormats.Text).ToString()
    End Sub

    Private Sub TextBox11_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox11.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TextBox11_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox11.DragDrop
        TextBox11.Text = e.Data.GetData(DataFormats.Text).ToString()
    End Sub

    ''' <summary>
    ''' Cancels editing. Nothing typed is written to Sources, and because the form is only hidden,
    ''' its fields keep their values for the next showing. FForm1 reappears unless
    ''' SourceIndependentTrue is set.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If SourceIndependentTrue = False Then
            FForm1.Show()
        End If
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Removes the selected author from the list and blanks its three rows but keeps the column.
    ''' The column numbers held by other list entries and by Sources row 9 therefore still point at
    ''' the same authors.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If CheckedListBox1.SelectedIndex <> -1 Then
            ' Worked example: an entry "Smith" & 64 spaces & "12" gives Right(...,6) = "    12",
            ' and Val skips the leading spaces to return 12. The 64-space gap keeps the name out
            ' of those six characters.
            Authors(1, Val(Microsoft.VisualBasic.Right(CheckedListBox1.SelectedItem, 6))) = ""
            Authors(2, Val(Microsoft.VisualBasic.Right(CheckedListBox1.SelectedItem, 6))) = ""
            Authors(3, Val(Microsoft.VisualBasic.Right(CheckedListBox1.SelectedItem, 6))) = ""
            CheckedListBox1.Items.RemoveAt(CheckedListBox1.SelectedIndex)
        End If
        FileModified = True
    End Sub

    ''' <summary>
    ''' Adds a new author from TextBox9 to TextBox11, and an empty name makes it do nothing.
    ''' Credentials and the credentials URL are required only when the matching FOptions box is
    ''' ticked.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox9.Text = "" Then Exit Sub
        Dim Errors As String
        Dim Flag As Boolean = False

        Errors = "You are missing the following required items:" & vbCr
        If TextBox10.Text = "" And FOptions.Standards_Source_Credentials.Checked = True Then
            Flag = True
            Errors = Errors & "    Author Credentials" & vbCr
        End If
        If TextBox11.Text = "" And FOptions.Standards_Source_CredentialURL.Checked = True Then
            Flag = True
            Errors = Errors & "    Credentials URL" & vbCr
        End If

        ' With missing items, a ticked FOptions.Standards_Flag gives an information message and
        ' the save continues. Otherwise a critical message is shown and the sub exits before
        ' anything is stored.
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

        ' ReDim Preserve can only grow the last dimension, which is why authors are stored one per
        ' column. If UBound was 4, the new author goes to column 5.
        ReDim Preserve Authors(3, UBound(Authors, 2) + 1)

        Authors(1, UBound(Authors, 2)) = TextBox9.Text
        Authors(2, UBound(Authors, 2)) = TextBox10.Text
        Authors(3, UBound(Authors, 2)) = TextBox11.Text

        ' The column number follows 64 spaces so the handlers here and Button4 can read it back.
        ' Trim removes the leading space that Str puts before positive numbers.
        CheckedListBox1.Items.Add(TextBox9.Text & Space(64) & Trim(Str(UBound(Authors, 2))))
        FileModified = True
    End Sub

    ''' <summary>
    ''' Updates the selected author in place, using the same checks as Button1. It keeps the
    ''' author's column number, so references to it in Sources row 9 stay valid.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Not CheckedListBox1.SelectedIndex = -1 Then
            If TextBox9.Text = "" Then Exit Sub
            Dim Errors As String
            Dim Flag As Boolean = False

            Errors = "You are missing the following required items:" & vbCr
            If TextBox10.Text = "" And FOptions.Standards_Source_Credentials.Checked = True Then
                Flag = True
                Errors = Errors & "    Author Credentials" & vbCr
            End If
            If TextBox11.Text = "" And FOptions.Standards_Source_CredentialURL.Checked = True Then
                Flag = True
                Errors = Errors & "    Credentials URL" & vbCr
            End If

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

            ' Authors is written before the list entry is replaced. Any selection change set off
            ' below then reloads TextBox9 to TextBox11 with the new values.
            Authors(1, Val(Microsoft.VisualBasic.Right(CheckedListBox1.SelectedItem, 6))) = TextBox9.Text
            Authors(2, Val(Microsoft.VisualBasic.Right(CheckedListBox1.SelectedItem, 6))) = TextBox10.Text
            Authors(3, Val(Microsoft.VisualBasic.Right(CheckedListBox1.SelectedItem, 6))) = TextBox11.Text
            ' The entry text is rebuilt with the old index rather than a new one. Mono's list drops
            ' the tick of a replaced entry and sorts it anew, so the tick and the selection follow it.
            Dim Ticked As Boolean = CheckedListBox1.GetItemChecked(CheckedListBox1.SelectedIndex)
            Dim Entry As String = TextBox9.Text & Space(64) & Trim(Str(Val(Microsoft.VisualBasic.Right(CheckedListBox1.SelectedItem, 6))))
            CheckedListBox1.Items(CheckedListBox1.SelectedIndex) = Entry
            ' The trailing column number differs for each author, so the rebuilt text is unique.
            ' IndexOf therefore finds exactly this entry wherever the list placed it.
            CheckedListBox1.SelectedIndex = CheckedListBox1.Items.IndexOf(Entry)
            CheckedListBox1.SetItemChecked(CheckedListBox1.SelectedIndex, Ticked)
            FileModified = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the three author fields from the selected entry's column, which prepares that author
    ''' for editing by Button3 or removal by Button2.
    ''' </summary>
    Private Sub CheckedListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged
        TextBox9.Text = Authors(1, Val(Microsoft.VisualBasic.Right(CheckedListBox1.SelectedItem, 6)))
        TextBox10.Text = Authors(2, Val(Microsoft.VisualBasic.Right(CheckedListBox1.SelectedItem, 6)))
        TextBox11.Text = Authors(3, Val(Microsoft.VisualBasic.Right(CheckedListBox1.SelectedItem, 6)))
    End Sub

    ''' <summary>
    ''' Saves the source. In mode "1" every per-field check is skipped, so only mode "2" entries are
    ''' held to the FOptions standards. The rule for flagging or aborting is the same as for
    ''' authors.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim count As Integer
        Dim Errors As String
        Dim Flag As Boolean = False

        Errors = "You are missing the following required items:" & vbCr
        If SourceEntryMode <> "1" Then
            If TextBox1.Text = "" And FOptions.Standards_Source_URL.Checked = True Then
                Flag = True
                Errors = Errors & "    Article URL" & vbCr
            End If
            If TextBox2.Text = "" And FOptions.Standards_Source_Name.Checked = True Then
                Flag = True
                Errors = Errors & "    Article Title" & vbCr
            End If
            If TextBox4.Text = "" And FOptions.Standards_Source_Date.Checked = True Then
                Flag = True
                Errors = Errors & "    Article Date" & vbCr
            End If
            If TextBox5.Text = "" And FOptions.Standards_Source_Organization.Checked = True Then
                Flag = True
                Errors = Errors & "    Organization" & vbCr
            End If
            If TextBox6.Text = "" And FOptions.Standards_Source_Publication.Checked = True Then
                Flag = True
                Errors = Errors & "    Publication" & vbCr
            End If
            If TextBox7.Text = "" And FOptions.Standards_Source_Volume.Checked = True Then
                Flag = True
                Errors = Errors & "    Volume/Issue" & vbCr
            End If
        End If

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

        ' SourceNewTrue chooses between appending a new column and overwriting the column named by
        ' the item selected in FForm1.ComboBox1. In the overwrite case, that combo box must have a
        ' selection.
        If SourceNewTrue = True Then

            ReDim Preserve Sources(9, UBound(Sources, 2) + 1)
            Sources(1, UBound(Sources, 2)) = TextBox1.Text
            Sources(2, UBound(Sources, 2)) = TextBox2.Text
            ' Row 3 stores the entry mode next to the data. All text boxes and RichTextBox1 are
            ' saved whichever mode is active.
            Sources(3, UBound(Sources, 2)) = SourceEntryMode
            Sources(4, UBound(Sources, 2)) = TextBox4.Text
            Sources(5, UBound(Sources, 2)) = TextBox5.Text
            Sources(6, UBound(Sources, 2)) = TextBox6.Text
            Sources(7, UBound(Sources, 2)) = TextBox7.Text
            Sources(8, UBound(Sources, 2)) = RichTextBox1.Text
            Sources(9, UBound(Sources, 2)) = ""
            ' Row 9 lists the column numbers of the ticked authors, each followed by Chr(1). With
            ' authors 3 and 12 ticked it becomes " 3" & Chr(1) & " 12" & Chr(1), with the leading
            ' spaces coming from Str. Unticked authors are not recorded.
            For count = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.CheckedIndices.Contains(count) Then
                    Sources(9, UBound(Sources, 2)) = Sources(9, UBound(Sources, 2)) & Str(Val(Microsoft.VisualBasic.Right(CheckedListBox1.Items(count), 6))) & Chr(1)
                End If
            Next

            If SourceEntryMode = "1" Then
                ' Items.Add returns the new item's position, which is then selected in FForm1. The
                ' label is the free text in mode "1", and title, organization and publication
                ' otherwise. The column number follows 128 spaces.
                count = FForm1.ComboBox1.Items.Add(RichTextBox1.Text & Space(128) & Trim(Str(UBound(Sources, 2))))
                FForm1.ComboBox1.SelectedIndex = count
            Else
                count = FForm1.ComboBox1.Items.Add(TextBox2.Text & ", " & TextBox5.Text & ", " & TextBox6.Text & Space(128) & Trim(Str(UBound(Sources, 2))))
                FForm1.ComboBox1.SelectedIndex = count
            End If
        Else

            ' The target column is read again from the selected combo item for each row, using the
            ' same last-six-characters rule as the author list.
            Sources(1, Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.SelectedItem, 6))) = TextBox1.Text
            Sources(2, Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.SelectedItem, 6))) = TextBox2.Text
            Sources(3, Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.SelectedItem, 6))) = SourceEntryMode
            Sources(4, Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.SelectedItem, 6))) = TextBox4.Text
            Sources(5, Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.SelectedItem, 6))) = TextBox5.Text
            Sources(6, Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.SelectedItem, 6))) = TextBox6.Text
            Sources(7, Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.SelectedItem, 6))) = TextBox7.Text
            Sources(8, Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.SelectedItem, 6))) = RichTextBox1.Text
            ' Row 9 is cleared before the loop, so the currently ticked set replaces the earlier
            ' list instead of extending it.
            Sources(9, Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.SelectedItem, 6))) = ""
            For count = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.CheckedIndices.Contains(count) Then
                    Sources(9, Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.SelectedItem, 6))) = Sources(9, Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.SelectedItem, 6))) & Str(Val(Microsoft.VisualBasic.Right(CheckedListBox1.Items(count), 6))) & Chr(1)
                End If
            Next

            If SourceEntryMode = "1" Then
                ' The label is rebuilt with the unchanged column number, so the item still leads
                ' back to the same Sources column.
                FForm1.ComboBox1.Items(FForm1.ComboBox1.SelectedIndex) = RichTextBox1.Text & Space(128) & Trim(Str(Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.SelectedItem, 6))))
            Else
                FForm1.ComboBox1.Items(FForm1.ComboBox1.SelectedIndex) = TextBox2.Text & ", " & TextBox5.Text & ", " & TextBox6.Text & Space(128) & Trim(Str(Val(Microsoft.VisualBasic.Right(FForm1.ComboBox1.SelectedItem, 6))))
            End If
        End If

        ' FileModified is set on every save that gets past the checks, whether the source was new
        ' or edited.
        FileModified = True

        If SourceIndependentTrue = False Then
            FForm1.Show()
        End If

        Me.Hide()
    End Sub
    ''' <summary>
    ''' Cancelling the close keeps the form instance alive for reuse. Closing from the window acts
    ''' like Button5 and writes nothing to Sources.
    ''' </summary>
    Private Sub Form2_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        e.Cancel = True
        If SourceIndependentTrue = False Then
            FForm1.Show()
        End If
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Switches to field entry by hiding the free-text box and setting mode "2". In this mode
    ''' Button4 enforces the per-field checks and builds the combo label from the fields.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        RichTextBox1.Visible = False
        SourceEntryMode = "2"
    End Sub

    ''' <summary>
    ''' Mode "1" shows the free-text box. Its text becomes the combo label, and Button4 skips the
    ''' field checks.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        RichTextBox1.Visible = True
        SourceEntryMode = "1"
    End Sub

End Class
