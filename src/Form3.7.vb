' Form3 escapes evidence text and dates for an external format, asks about unsaved changes on
' shutdown, and moves evidence rows between the Evidence table shown in DataGrid1, the FForm1
' editor and the clipboard arrays. ParseESDate_Out writes the 25-character date stamp that
' ParseESDate_In reads back. PopupAddEvidence and PopupEditEvidence fill FForm1, set the shared
' flag EvidenceNewTrue to True for a new entry and False for an edit, and disable DataGrid1 before
' showing the editor. CopyEvidence fills Clipboard_Ev, Clipboard_Source and Clipboard_Author from
' the selected rows, and the cut menu item runs it before DeleteEvidence.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Spaces become "+", and each of % &lt; &gt; , &amp; ? CR, LF and double quote becomes "%"
    ''' plus two hex digits. Len is re-read on every pass, so inserted digits are counted, and Count
    ''' then steps onto a hex digit, which is never in the escape set. For example, "a, b" gives
    ''' "a%2C+b".
    ''' </summary>
    Public Function ParseESEv_Out(ByVal StringIn As String) As String
        Dim PrintableNumber As String
        Dim Count As Integer

        Count = 1
        Do Until Count > Len(StringIn)
            If Mid$(StringIn, Count, 1) = " " Then Mid$(StringIn, Count, 1) = "+"
            If InStr("’" & Chr(147) & Chr(148) & Chr(151), Mid$(StringIn, Count, 1)) Then
                Select Case Mid$(StringIn, Count, 1)
                    ' A Mid$ assignment without a length replaces only as many characters as the
                    ' new text has, here one, so positions do not shift.
                    Case "’" : Mid$(StringIn, Count) = "'"
                    Case Chr(147) : Mid$(StringIn, Count) = """"
                    Case Chr(148) : Mid$(StringIn, Count) = """"
                    Case Chr(151) : Mid$(StringIn, Count) = "-"
                End Select
            End If
            ' This runs after the replacements above, so a double quote made from Chr(147) or
            ' Chr(148) is escaped as %22 in the same pass.
            If InStr("%<>,&?" & vbCrLf & """", Mid$(StringIn, Count, 1)) Then
                PrintableNumber = Hex$(Asc(Mid$(StringIn, Count, 1)))
                If Len(PrintableNumber) < 2 Then PrintableNumber = "0" & PrintableNumber
                ' The digits go in after the character, and the character is then overwritten with
                ' "%", so a "%" in the input becomes "%25".
                StringIn = Strings.Left(StringIn, Count) & PrintableNumber & Mid(StringIn, Count + 1)
                Mid$(StringIn, Count, 1) = "%"
            End If
            Count = Count + 1
        Loop
        ParseESEv_Out = StringIn
    End Function

    ''' <summary>
    ''' Converts a stamp shaped like "yyyy-MM-ddT00:00:00-06:00" into DateStyle. It reads the year
    ''' from characters 1-4, the month from 6-7 and the day from 9-10, and ignores the time and
    ''' offset. A string that fails the test is returned unchanged.
    ''' </summary>
    Public Function ParseESDate_In(ByVal StringIn As String) As String
        Dim NumberDay As Integer
        Dim NumberMonth As Integer
        Dim NumberYear As Integer
        If InStr(StringIn, "-") And InStr(StringIn, "T") And (Len(StringIn) = 25) Then
            NumberMonth = Val(Mid(StringIn, 6, 2))
            NumberYear = Val(Mid(StringIn, 1, 4))
            NumberDay = Val(Mid(StringIn, 9, 2))
            StringIn = Format$(DateSerial(NumberYear, NumberMonth, NumberDay), DateStyle)
        End If
        ParseESDate_In = StringIn
    End Function

    ''' <summary>
    ''' ParseDate runs with DateStyle set to "yyyy-MM-dd" only for that call, and the earlier style
    ''' is restored afterwards. A changed result gets the fixed time and offset, which makes the
    ''' 25-character form ParseESDate_In accepts. An unchanged result is replaced by GlobalParseYear
    ''' as four digits, so 987 becomes "0987".
    ''' </summary>
    Public Function ParseESDate_Out(ByVal StringIn As String) As String
        Dim CachedStyle As String
        Dim CachedString As String

        CachedStyle = DateStyle
        CachedString = StringIn
        DateStyle = "yyyy-MM-dd"
        StringIn = ParseDate(StringIn)
        DateStyle = CachedStyle
        If StringIn <> CachedString Then
            StringIn = StringIn & "T00:00:00-06:00"
        Else
            StringIn = Format$(GlobalParseYear, "0000")
        End If
        ParseESDate_Out = StringIn
    End Function

    ''' <summary>
    ''' With nothing modified, rc stays 0 and the app exits at once. Otherwise Yes saves and exits,
    ''' No exits without saving, and Cancel returns with the app still running. Ending is set before
    ''' each Application.Exit.
    ''' </summary>
    Private Sub ShutDownApp()
        Dim rc As Integer
        If FileModified Then
            rc = MsgBox("File modified. Do you want to save your changes?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "Unsaved data")
        Else
            Ending = True
            Application.Exit()
        End If
        If rc = vbNo Then
            Ending = True
            Application.Exit()
        End If
        If rc = vbYes Then
            If FileBeenSaved Then
                SaveFile()
                FileModified = False
                Ending = True
                Application.Exit()
            Else
                ' A file never saved needs a name first. rc receives the DialogResult, whose OK
                ' value equals vbOK. Cancelling here also leaves the app running.
                rc = SaveFileDialog1.ShowDialog
                If rc = vbOK Then
                    SaveFile()
                    Ending = True
                    Application.Exit()
                End If
            End If
        End If
    End Sub

    Private Sub SystemWideHotkeyComponent1_HotkeyPressed(ByVal sender As Object, ByVal e As System.EventArgs) Handles SystemWideHotkeyComponent1.HotkeyPressed
        PopupAddEvidence()
    End Sub
    ''' <summary>
    ''' Blanks every FForm1 field for a new entry, and ComboBox4 defaults to index 2.
    ''' </summary>
    Private Sub PopupAddEvidence()
        FForm1.ComboBox1.SelectedIndex = -1
        FForm1.TextBox1.Text = ""
        FForm1.TextBox2.Text = ""
        FForm1.TextBox3.Text = ""
        FForm1.RichTextBox1.Text = ""
        FForm1.ComboBox2.SelectedIndex = -1
        FForm1.ComboBox3.SelectedIndex = -1
        ' Under Mono, SelectedIndex -1 leaves the typed text of a combo box that has no items.
        FForm1.ComboBox3.Text = ""
        FForm1.ComboBox4.SelectedIndex = 2
        EvidenceNewTrue = True
        DataGrid1.Enabled = False
        FForm1.Show()
    End Sub

    ''' <summary>
    ''' Reads Evidence.Rows(DataGrid1.CurrentRowIndex) directly, so a current row must exist.
    ''' </summary>
    Public Sub PopupEditEvidence()
        Dim Count As Integer
        ' Column 0 holds "TEXT", "HEAD" or a source number, which is matched against the last six
        ' characters of each source item, from item 2 on. With no match, as for "0" (no source),
        ' no source is selected.
        If Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = "TEXT" Or Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = "HEAD" Then
            If Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = "TEXT" Then FForm1.ComboBox1.SelectedIndex = 0
            If Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = "HEAD" Then FForm1.ComboBox1.SelectedIndex = 1
        Else
            FForm1.ComboBox1.SelectedIndex = -1
            For Count = 2 To FForm1.ComboBox1.Items.Count - 1
                ' Val reads leading digits, so an item ending "000012" matches a column value of
                ' "12".
                If Val(Strings.Right(FForm1.ComboBox1.Items(Count), 6)) = Val(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0)) Then FForm1.ComboBox1.SelectedIndex = Count : Exit For
            Next Count
        End If

        FForm1.ComboBox2.SelectedIndex = -1
        For Count = 0 To FForm1.ComboBox2.Items.Count - 1
            ' ComboBox2 needs an exact match with column 6; otherwise it stays at -1.
            If FForm1.ComboBox2.Items(Count) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(6) Then FForm1.ComboBox2.SelectedIndex = Count : Exit For
        Next Count
        FForm1.TextBox1.Text = CStr(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(1))
        FForm1.RichTextBox1.Text = CStr(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(2))
        FForm1.ComboBox3.Text = CStr(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(3))
        ' The first character of column 4 is one above the list index. A value starting "3"
        ' selects index 2, and one with no leading digit gives -1, which means no selection.
        FForm1.ComboBox4.SelectedIndex = Val(Strings.Left(CStr(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(4)), 1)) - 1
        FForm1.TextBox2.Text = CStr(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(5))
        FForm1.TextBox3.Text = CStr(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(7))
        EvidenceNewTrue = False
        DataGrid1.Enabled = False
        FForm1.Show()
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        FOptions.ShowDialog()
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        FAbout.ShowDialog()
    End Sub

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        NotQuiteDone()
    End Sub

    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        NotQuiteDone()
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        If DataGrid1.CurrentRowIndex = -1 Then Exit Sub
        ' Copying must come before DeleteEvidence, while the rows still exist.
        CopyEvidence()
        DeleteEvidence(False)
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        If DataGrid1.CurrentRowIndex = -1 Then Exit Sub
        CopyEvidence()
    End Sub

    ''' <summary>
    ''' Each array keeps its first dimension and is reset to one empty slot. Evidence and author
    ''' entries fill the last slot and then grow the array, so both end with a spare slot.
    ''' Clipboard_Source grows before filling, so its slot 0 stays empty and the source of
    ''' Clipboard_Ev slot k sits in slot k + 1.
    ''' </summary>
    Public Sub CopyEvidence()
        Dim Count As Integer
        Dim Count2 As Integer
        Dim TempString As String
        Dim AuthorCount As Integer

        AuthorCount = 0
        ' With no row highlighted, the current row is copied, as DeleteEvidence then deletes it.
        Dim NoneSelected As Boolean = Not Enumerable.Range(0, Evidence.Rows.Count).Any(AddressOf DataGrid1.IsSelected)
        ReDim Clipboard_Ev(UBound(Clipboard_Ev), 0)
        ReDim Clipboard_Source(UBound(Clipboard_Source), 0)
        ReDim Clipboard_Author(UBound(Clipboard_Author), 0)

        For Count = 0 To Evidence.Rows.Count - 1
            If DataGrid1.IsSelected(Count) Or (NoneSelected And Count = DataGrid1.CurrentRowIndex) Then

                Clipboard_Ev(0, UBound(Clipboard_Ev, 2)) = CStr(Evidence.Rows(Count).Item(0))
                Clipboard_Ev(1, UBound(Clipboard_Ev, 2)) = CStr(Evidence.Rows(Count).Item(1))
                Clipboard_Ev(2, UBound(Clipboard_Ev, 2)) = CStr(Evidence.Rows(Count).Item(2))
                Clipboard_Ev(3, UBound(Clipboard_Ev, 2)) = CStr(Evidence.Rows(Count).Item(3))
                Clipboard_Ev(4, UBound(Clipboard_Ev, 2)) = CStr(Evidence.Rows(Count).Item(4))
                Clipboard_Ev(5, UBound(Clipboard_Ev, 2)) = CStr(Evidence.Rows(Count).Item(5))
                Clipboard_Ev(6, UBound(Clipboard_Ev, 2)) = CStr(Evidence.Rows(Count).Item(6))
                Clipboard_Ev(7, UBound(Clipboard_Ev, 2)) = CStr(Evidence.Rows(Count).Item(7))

                ReDim Preserve Clipboard_Source(UBound(Clipboard_Source, 1), UBound(Clipboard_Source, 2) + 1)
                ' "TEXT", "HEAD" and "0" all have Val 0, so such rows copy no source or authors
                ' but still take a Clipboard_Source slot.
                If Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))) > 0 Then
                    Clipboard_Source(1, UBound(Clipboard_Source, 2)) = Sources(1, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(2, UBound(Clipboard_Source, 2)) = Sources(2, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(3, UBound(Clipboard_Source, 2)) = Sources(3, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(4, UBound(Clipboard_Source, 2)) = Sources(4, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(5, UBound(Clipboard_Source, 2)) = Sources(5, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(6, UBound(Clipboard_Source, 2)) = Sources(6, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(7, UBound(Clipboard_Source, 2)) = Sources(7, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(8, UBound(Clipboard_Source, 2)) = Sources(8, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    Clipboard_Source(9, UBound(Clipboard_Source, 2)) = Sources(9, Val(Clipboard_Ev(0, UBound(Clipboard_Ev, 2))))
                    If Trim(Clipboard_Source(9, UBound(Clipboard_Source, 2))) <> "" Then
                        TempString = ""
                        ' Field 9 lists author numbers, each ended by Chr(1), so "3" & Chr(1) &
                        ' "7" & Chr(1) copies authors 3 and 7. Text after the last Chr(1) is
                        ' dropped. Authors go into one flat list not tied to their source, so an
                        ' author shared by two copied sources appears twice.
                        For Count2 = 1 To Len(Clipboard_Source(9, UBound(Clipboard_Source, 2)))
                            If Mid$(Clipboard_Source(9, UBound(Clipboard_Source, 2)), Count2, 1) = Chr(1) Then

                                ' Str$ puts a leading space before a positive number, so author 3
                                ' is stored as " 3".
                                Clipboard_Author(0, UBound(Clipboard_Author, 2)) = Str$(Val(TempString))

                                Clipboard_Author(1, UBound(Clipboard_Author, 2)) = Authors(1, Val(TempString))
                                Clipboard_Author(2, UBound(Clipboard_Author, 2)) = Authors(2, Val(TempString))
                                Clipboard_Author(3, UBound(Clipboard_Author, 2)) = Authors(3, Val(TempString))

                                ReDim Preserve Clipboard_Author(UBound(Clipboard_Author, 1), UBound(Clipboard_Author, 2) + 1)
                                TempString = ""
                            Else
                                TempString = TempString & Mid$(Clipboard_Source(9, UBound(Clipboard_Source, 2)), Count2, 1)
                            End If
                        Next Count2
                    End If
                End If

                ReDim Preserve Clipboard_Ev(UBound(Clipboard_Ev, 1), UBound(Clipboard_Ev, 2) + 1)
            End If
        Next Count
    End Sub
End Class
