Option Explicit On

Imports FreeScribe.Module1

''' <summary>
''' Style editor dialog. It edits one column of StyleData and writes it to a .style file under
''' LaunchDir\Styles, named after the title.
''' </summary>
Public Class Form6
    ''' <summary>
    ''' Number (1 to 14) of the text box most recently left, or zero before any has been left. The
    ''' formatting buttons read it because clicking a button moves focus away from the text box
    ''' first.
    ''' </summary>
    Private TFocused As Integer
    ''' <summary>
    ''' Initializes a new instance of the <see cref="Form6"/> class.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Handles the Click event of the Button2 (Cancel) control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub Button2Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Cancel only hides the form. StyleData and the style file are left unchanged, but the
        ' text typed into the fields remains.
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Handles the Closing event of the Form6 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.ComponentModel.CancelEventArgs"/> instance containing the event data.</param>
    Public Sub Form6_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Closing is cancelled and the form is hidden instead, so the same instance and its field
        ' contents stay available for the next use.
        e.Cancel = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Handles the SelectedIndexChanged event of the ComboBox1 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub ComboBox1SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        With TextBox1
            ' Keep the caret position before Text is replaced, because assigning Text moves the
            ' caret back to the start.
            i = .SelectionStart
            .Text = CStr(Strings.Left(.Text, TextBox1.SelectionStart) + ComboBox1.SelectedItem + Mid(.Text, TextBox1.SelectionStart + 1))
            ' Return focus to the text box so the caret shows where typing continues after picking
            ' from the list.
            .Focus()
            .SelectionLength = 0
            .SelectionStart = i + Len(ComboBox1.SelectedItem)
        End With
        ' Clearing the selection lets the same placeholder be picked again. It re-enters this
        ' handler with no selected item, which inserts an empty string and leaves the caret where
        ' it is.
        ComboBox1.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Handles the SelectedIndexChanged event of the ComboBox2 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub ComboBox2SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        With TextBox2
            i = .SelectionStart
            .Text = CStr(Strings.Left(.Text, TextBox2.SelectionStart) + ComboBox2.SelectedItem + Mid(.Text, TextBox2.SelectionStart + 1))
            .Focus()
            .SelectionLength = 0
            .SelectionStart = i + Len(ComboBox2.SelectedItem)
        End With
        ComboBox2.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Handles the SelectedIndexChanged event of the ComboBox3 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub ComboBox3SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        With TextBox3
            i = .SelectionStart
            .Text = CStr(Strings.Left(.Text, TextBox3.SelectionStart) + ComboBox3.SelectedItem + Mid(.Text, TextBox3.SelectionStart + 1))
            .Focus()
            .SelectionLength = 0
            .SelectionStart = i + Len(ComboBox3.SelectedItem)
        End With
        ComboBox3.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Handles the Leave event of the TextBox1 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 1
    End Sub
    ''' <summary>
    ''' Handles the Leave event of the TextBox2 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox2_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 2
    End Sub
    ''' <summary>
    ''' Handles the Leave event of the TextBox3 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox3_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 3
    End Sub
    ''' <summary>
    ''' Handles the Leave event of the TextBox4 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox4_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 4
    End Sub
    ''' <summary>
    ''' Handles the Leave event of the TextBox5 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox5_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 5
    End Sub
    ''' <summary>
    ''' Handles the Leave event of the TextBox6 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox6_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 6
    End Sub
    ''' <summary>
    ''' Handles the Leave event of the TextBox7 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox7_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 7
    End Sub
    ''' <summary>
    ''' Handles the Leave event of the TextBox8 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox8_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 8
    End Sub
    ''' <summary>
    ''' Handles the Leave event of the TextBox9 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox9_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 9
    End Sub
    ''' <summary>
    ''' Handles the Leave event of the TextBox10 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox10_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 10
    End Sub
    ''' <summary>
    ''' Handles the Leave event of the TextBox11 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox11_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 11
    End Sub
    ''' <summary>
    ''' Handles the Leave event of the TextBox12 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox12_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 12
    End Sub
    ''' <summary>
    ''' Handles the Leave event of the TextBox13 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox13_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 13
    End Sub
    ''' <summary>
    ''' Handles the Leave event of the TextBox14 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub TextBox14_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        TFocused = 14
    End Sub

    ''' <summary>
    ''' Handles the Click event of the Bold1 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub Bold1Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim UseText As TextBox
        Dim i As Integer
        ' Default to TextBox1 when no text box has been left yet.
        UseText = TextBox1
        If TFocused = 1 Then UseText = TextBox1
        If TFocused = 2 Then UseText = TextBox2
        If TFocused = 3 Then UseText = TextBox3
        ' Fields 4 to 8 on the Style tab are plain text, so the formatting buttons do nothing
        ' while one of them was the last left.
        If (TFocused >= 4) And (TFocused < 9) Then Exit Sub
        If TFocused = 9 Then UseText = TextBox9
        If TFocused = 10 Then UseText = TextBox10
        If TFocused = 11 Then UseText = TextBox11
        If TFocused = 12 Then UseText = TextBox12
        If TFocused = 13 Then UseText = TextBox13
        If TFocused = 14 Then UseText = TextBox14
        ' The open or closed state is kept in the button's Tag, not per text box, so it carries
        ' over when the target field changes. An unset Tag compares equal to "", so the first
        ' click opens the tag.
        If Bold1.Tag = "" Then
            ' Keep the caret position before replacing Text, because assigning Text moves the
            ' caret to the start.
            i = UseText.SelectionStart
            Bold1.BackColor = System.Drawing.Color.Gray
            Bold1.Tag = "active"
            UseText.Text = CStr(Strings.Left(UseText.Text, UseText.SelectionStart) & "<b>" & Mid(UseText.Text, UseText.SelectionStart + 1))
            With UseText
                .Focus()
                .SelectionLength = 0
                ' Place the caret after the inserted "<b>", which is 3 characters long.
                .SelectionStart = i + 3
            End With
        Else
            i = UseText.SelectionStart
            Bold1.ResetBackColor()
            Bold1.Tag = ""
            UseText.Text = CStr(Strings.Left(UseText.Text, UseText.SelectionStart) & "</b>" & Mid(UseText.Text, UseText.SelectionStart + 1))
            With UseText
                .Focus()
                .SelectionLength = 0
                ' "</b>" is 4 characters long.
                .SelectionStart = i + 4
            End With
        End If
    End Sub

    ''' <summary>
    ''' Handles the Click event of the Italic1 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub Italic1Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim UseText As TextBox
        Dim i As Integer
        UseText = TextBox1
        If TFocused = 1 Then UseText = TextBox1
        If TFocused = 2 Then UseText = TextBox2
        If TFocused = 3 Then UseText = TextBox3
        If (TFocused >= 4) And (TFocused < 9) Then Exit Sub
        If TFocused = 9 Then UseText = TextBox9
        If TFocused = 10 Then UseText = TextBox10
        If TFocused = 11 Then UseText = TextBox11
        If TFocused = 12 Then UseText = TextBox12
        If TFocused = 13 Then UseText = TextBox13
        If TFocused = 14 Then UseText = TextBox14
        If Italic1.Tag = "" Then
            i = UseText.SelectionStart
            Italic1.BackColor = System.Drawing.Color.Gray
            Italic1.Tag = "active"
            UseText.Text = CStr(Strings.Left(UseText.Text, UseText.SelectionStart) & "<i>" & Mid(UseText.Text, UseText.SelectionStart + 1))
            With UseText
                .Focus()
                .SelectionLength = 0
                .SelectionStart = i + 3
            End With
        Else
            i = UseText.SelectionStart
            Italic1.ResetBackColor()
            Italic1.Tag = ""
            UseText.Text = CStr(Strings.Left(UseText.Text, UseText.SelectionStart) & "</i>" & Mid(UseText.Text, UseText.SelectionStart + 1))
            With UseText
                .Focus()
                .SelectionLength = 0
                .SelectionStart = i + 4
            End With
        End If
    End Sub

    ''' <summary>
    ''' Handles the Click event of the Underline1 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub Underline1Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim UseText As TextBox
        Dim i As Integer

        UseText = TextBox1
        If TFocused = 1 Then UseText = TextBox1
        If TFocused = 2 Then UseText = TextBox2
        If TFocused = 3 Then UseText = TextBox3
        If (TFocused >= 4) And (TFocused < 9) Then Exit Sub
        If TFocused = 9 Then UseText = TextBox9
        If TFocused = 10 Then UseText = TextBox10
        If TFocused = 11 Then UseText = TextBox11
        If TFocused = 12 Then UseText = TextBox12
        If TFocused = 13 Then UseText = TextBox13
        If TFocused = 14 Then UseText = TextBox14
        If Underline1.Tag = "" Then
            i = UseText.SelectionStart
            Underline1.BackColor = System.Drawing.Color.Gray
            Underline1.Tag = "active"
            UseText.Text = CStr(Strings.Left(UseText.Text, UseText.SelectionStart) & "<u>" & Mid(UseText.Text, UseText.SelectionStart + 1))
            With UseText
                .Focus()
                .SelectionLength = 0
                .SelectionStart = i + 3
            End With
        Else
            i = UseText.SelectionStart
            Underline1.ResetBackColor()
            Underline1.Tag = ""
            UseText.Text = CStr(Strings.Left(UseText.Text, UseText.SelectionStart) & "</u>" & Mid(UseText.Text, UseText.SelectionStart + 1))
            With UseText
                .Focus()
                .SelectionLength = 0
                .SelectionStart = i + 4
            End With
        End If
    End Sub

    ''' <summary>
    ''' Handles the Click event of the Strike1 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub Strike1Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim UseText As TextBox
        Dim i As Integer

        UseText = TextBox1
        If TFocused = 1 Then UseText = TextBox1
        If TFocused = 2 Then UseText = TextBox2
        If TFocused = 3 Then UseText = TextBox3
        If (TFocused >= 4) And (TFocused < 9) Then Exit Sub
        If TFocused = 9 Then UseText = TextBox9
        If TFocused = 10 Then UseText = TextBox10
        If TFocused = 11 Then UseText = TextBox11
        If TFocused = 12 Then UseText = TextBox12
        If TFocused = 13 Then UseText = TextBox13
        If TFocused = 14 Then UseText = TextBox14
        If Strike1.Tag = "" Then
            i = UseText.SelectionStart
            Strike1.BackColor = System.Drawing.Color.Gray
            Strike1.Tag = "active"
            UseText.Text = CStr(Strings.Left(UseText.Text, UseText.SelectionStart) & "<strike>" & Mid(UseText.Text, UseText.SelectionStart + 1))
            With UseText
                .Focus()
                .SelectionLength = 0
                ' "<strike>" is 8 characters long.
                .SelectionStart = i + 8
            End With
        Else
            i = UseText.SelectionStart
            Strike1.ResetBackColor()
            Strike1.Tag = ""
            UseText.Text = CStr(Strings.Left(UseText.Text, UseText.SelectionStart) & "</strike>" & Mid(UseText.Text, UseText.SelectionStart + 1))
            With UseText
                .Focus()
                .SelectionLength = 0
                ' "</strike>" is 9 characters long.
                .SelectionStart = i + 9
            End With
        End If
    End Sub

    ''' <summary>
    ''' Handles the Click event of the Button1 (OK) control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CurrentDir As String
        Dim LastStyle As Integer

        ' Remember the selection so it can be restored and activated after the list entry is
        ' renamed.
        LastStyle = FOptions.StyleList.SelectedIndex

        ' The code relies on column N of StyleData belonging to item N of FOptions.StyleList. A
        ' new style is written into the last column and then one more column is added, so a spare
        ' last column remains for the next new style.
        If StyleNewTrue = True Then
            StyleData(1, UBound(StyleData, 2)) = TextBox5.Text
            StyleData(2, UBound(StyleData, 2)) = TextBox6.Text
            StyleData(3, UBound(StyleData, 2)) = TextBox7.Text
            StyleData(4, UBound(StyleData, 2)) = TextBox8.Text
            StyleData(5, UBound(StyleData, 2)) = ReparseStyleData(TextBox1.Text)
            StyleData(6, UBound(StyleData, 2)) = ReparseStyleData(TextBox2.Text)
            StyleData(7, UBound(StyleData, 2)) = ReparseStyleData(TextBox3.Text)
            StyleData(8, UBound(StyleData, 2)) = ReparseStyleData(TextBox9.Text)
            StyleData(9, UBound(StyleData, 2)) = ReparseStyleData(TextBox10.Text)
            StyleData(10, UBound(StyleData, 2)) = ReparseStyleData(TextBox11.Text)
            StyleData(11, UBound(StyleData, 2)) = ReparseStyleData(TextBox12.Text)
            StyleData(12, UBound(StyleData, 2)) = ReparseStyleData(TextBox13.Text)
            StyleData(13, UBound(StyleData, 2)) = ReparseStyleData(TextBox14.Text)
            If ScanDates.Checked = True Then StyleData(14, UBound(StyleData, 2)) = "1" Else StyleData(14, UBound(StyleData, 2)) = "0"
            StyleData(15, UBound(StyleData, 2)) = DateOutStyle.Text
            ReDim Preserve StyleData(UBound(StyleData, 1), UBound(StyleData, 2) + 1)

            DontActivateStyle = True
            FOptions.StyleList.Items.Add(TextBox4.Text)
            DontActivateStyle = False

            ' Selecting the new entry makes SelectedIndex point at the column just filled, which
            ' is the column the file writes below read from.
            FOptions.StyleList.SelectedIndex = FOptions.StyleList.Items.Count - 1
            FOptions.ActivateStyle()

            ' The style path is relative to LaunchDir, so the working directory is switched there
            ' and restored after the file is closed.
            CurrentDir = CurDir()
            ChDir(LaunchDir)
            ' File number 1 is used directly, so no other file may be open under that number while
            ' the style is written. Binary mode does not truncate, so an older file of the same
            ' title is deleted first.
            If Dir(".\Styles\" & TextBox4.Text & ".style") <> "" Then Kill(".\Styles\" & TextBox4.Text & ".style")
            FileOpen(1, ".\Styles\" & TextBox4.Text & ".style", OpenMode.Binary)
            ' The file layout, in this order: FSVersion, then for rows 1 to 13 an Integer length
            ' followed by the raw characters, then the ScanDates flag as a Boolean, then the
            ' length and text of row 15. StringIsFixedLength writes no descriptor, so the explicit
            ' length before each string is the only record of where it ends.
            FilePut(1, FSVersion)
            FilePut(1, Len(StyleData(1, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(1, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(2, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(2, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(3, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(3, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(4, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(4, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(5, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(5, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(6, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(6, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(7, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(7, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(8, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(8, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(9, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(9, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(10, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(10, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(11, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(11, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(12, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(12, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(13, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(13, FOptions.StyleList.SelectedIndex), , True)

            ' The date scan flag is written as a Boolean, even though row 14 holds it as "1" or
            ' "0" in memory.
            FilePut(1, ScanDates.Checked)
            FilePut(1, Len(StyleData(15, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(15, FOptions.StyleList.SelectedIndex), , True)
            FileClose(1)
            ChDir(CurrentDir)

            Me.Hide()
        Else
            StyleData(1, FOptions.StyleList.SelectedIndex) = TextBox5.Text
            StyleData(2, FOptions.StyleList.SelectedIndex) = TextBox6.Text
            StyleData(3, FOptions.StyleList.SelectedIndex) = TextBox7.Text
            StyleData(4, FOptions.StyleList.SelectedIndex) = TextBox8.Text
            StyleData(5, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox1.Text)
            StyleData(6, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox2.Text)
            StyleData(7, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox3.Text)
            StyleData(8, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox9.Text)
            StyleData(9, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox10.Text)
            StyleData(10, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox11.Text)
            StyleData(11, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox12.Text)
            StyleData(12, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox13.Text)
            StyleData(13, FOptions.StyleList.SelectedIndex) = ReparseStyleData(TextBox14.Text)
            ' Row 14 stores the date scan choice as "1" or "0", and row 15 stores the output date
            ' format text.
            If ScanDates.Checked = True Then
                StyleData(14, FOptions.StyleList.SelectedIndex) = "1"
            Else
                StyleData(14, FOptions.StyleList.SelectedIndex) = "0"
            End If
            StyleData(15, FOptions.StyleList.SelectedIndex) = DateOutStyle.Text

            CurrentDir = CurDir()
            ChDir(LaunchDir)
            ' When the title changes, the old file is renamed to the new name. Rename raises an
            ' error if a file with the new name already exists.
            If FOptions.StyleList.SelectedItem <> TextBox4.Text Then Rename(".\Styles\" + FOptions.StyleList.SelectedItem + ".style", ".\Styles\" & TextBox4.Text & ".style")

            ' Binary mode does not truncate an existing file, so the file is deleted before
            ' rewriting. Otherwise a shorter style would leave old bytes after its end. Kill
            ' raises an error if the file does not exist.
            Kill(".\Styles\" & TextBox4.Text & ".style")

            FileOpen(1, ".\Styles\" & TextBox4.Text & ".style", OpenMode.Binary)
            FilePut(1, FSVersion)
            FilePut(1, Len(StyleData(1, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(1, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(2, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(2, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(3, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(3, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(4, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(4, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(5, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(5, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(6, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(6, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(7, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(7, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(8, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(8, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(9, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(9, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(10, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(10, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(11, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(11, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(12, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(12, FOptions.StyleList.SelectedIndex), , True)
            FilePut(1, Len(StyleData(13, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(13, FOptions.StyleList.SelectedIndex), , True)

            FilePut(1, ScanDates.Checked)
            FilePut(1, Len(StyleData(15, FOptions.StyleList.SelectedIndex)))
            FilePut(1, StyleData(15, FOptions.StyleList.SelectedIndex), , True)
            FileClose(1)
            ChDir(CurrentDir)

            ' DontActivateStyle is set only while the list entry changes and is cleared right
            ' after.
            DontActivateStyle = True
            FOptions.StyleList.Items(FOptions.StyleList.SelectedIndex) = TextBox4.Text
            DontActivateStyle = False
            ' Reselect the remembered entry and activate it so the saved changes take effect.
            FOptions.StyleList.SelectedIndex = LastStyle
            FOptions.ActivateStyle()
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Reparses the style data.
    ''' </summary>
    ''' <param name="StyleToParse">The style to parse.</param>
    ''' <returns>The reparsed style.</returns>
    Public Function ReparseStyleData(ByVal StyleToParse As String) As String

        Dim TempLine As String
        Dim TempStart As Integer
        Dim TagAt As Integer

        ' Inside the loop the function's own name holds the code for the current tag only. The
        ' converted text is built up in StyleToParse, and that is what is returned.
        ReparseStyleData = ""

        TagAt = InStr(StyleToParse, "<")
        Do While TagAt <> 0 AndAlso InStr(TagAt, StyleToParse, ">") <> 0
            ' Take the text from the "<" at TagAt through the next ">", inclusive. Each pass
            ' converts one tag and looks for the next after the code it spliced in, since a
            ' number code can itself be "<" or ">" (31 or 33 plus 29). A "<" with no ">" after it,
            ' as in "costs < benefits", is plain text and ends the loop.
            TempLine = Mid(StyleToParse, TagAt, (InStr(TagAt, StyleToParse, ">") - TagAt) + 1)
            ' All prefix tests compare upper-cased text, so tag names are not case-sensitive.
            If Mid(UCase(TempLine), 1, 7) = "<INDENT" Then
                ' Numeric tags read up to three characters after the tag name with Val, which
                ' stops at the first non-digit. The number plus 29 becomes one character.
                ' "<INDENT5>" reads "5>" as 5 and gives Chr(27) & "P" & Chr(34), and "<SIZE12>"
                ' gives Chr(27) & "T" & Chr(41). The number must follow the name directly, since
                ' "<INDENT=5>" reads as 0. Opening tags use Chr(27) and closing tags use Chr(28).
                ReparseStyleData = (Chr(27) & "P") & Chr(CInt(Val(Mid(TempLine, 8, 3)) + 29))
                ' Blank the tag to spaces of the same length rather than emptying it. The splice
                ' below still needs that length, and the leading space makes every later prefix
                ' test and the Select Case skip this tag.
                TempLine = Space(Len(TempLine))
            End If
            If Mid(UCase(TempLine), 1, 8) = "</INDENT" Then
                ReparseStyleData = (Chr(28) & "P") & Chr(CInt(Val(Mid(TempLine, 9, 3)) + 29))
                TempLine = Space(Len(TempLine))
            End If
            If Mid(UCase(TempLine), 1, 5) = "<SIZE" Then
                ReparseStyleData = (Chr(27) & "T") & Chr(CInt(Val(Mid(TempLine, 6, 3)) + 29))
                TempLine = Space(Len(TempLine))
            End If
            If Mid(UCase(TempLine), 1, 6) = "</SIZE" Then
                ReparseStyleData = (Chr(28) & "T") & Chr(CInt(Val(Mid(TempLine, 7, 3)) + 29))
                TempLine = Space(Len(TempLine))
            End If
            If Mid(UCase(TempLine), 1, 6) = "<COLOR" Then
                ' Text-valued tags skip one separator character after the name and drop the final
                ' ">". The value's length plus 29 is emitted as one character ahead of the value.
                ' "<COLOR=red>" (11 characters) takes 3 characters from position 8, giving Chr(27)
                ' & "CF" & Chr(32) & "red". BCOLOR and FONT use the same layout with offsets
                ' matching their name lengths.
                ReparseStyleData = (Chr(27) & "CF") & _
                (Chr(CInt(Len(Mid(TempLine, 8, Len(TempLine) - 8)) + 29))) & _
                Mid(TempLine, 8, Len(TempLine) - 8)
                TempLine = Space(Len(TempLine))
            End If
            If Mid(UCase(TempLine), 1, 7) = "</COLOR" Then
                ReparseStyleData = (Chr(28) & "CF") & _
                (Chr(CInt(Len(Mid(TempLine, 9, Len(TempLine) - 9)) + 29))) & _
                Mid(TempLine, 9, Len(TempLine) - 9)
                TempLine = Space(Len(TempLine))
            End If
            ' "<BCOLOR" does not start with "<COLOR", so one tag can never match both color tests.
            If Mid(UCase(TempLine), 1, 7) = "<BCOLOR" Then
                ReparseStyleData = (Chr(27) & "CB") & _
                (Chr(CInt(Len(Mid(TempLine, 9, Len(TempLine) - 9)) + 29))) & _
                Mid(TempLine, 9, Len(TempLine) - 9)
                TempLine = Space(Len(TempLine))
            End If
            If Mid(UCase(TempLine), 1, 8) = "</BCOLOR" Then
                ReparseStyleData = (Chr(28) & "CB") & _
                (Chr(CInt(Len(Mid(TempLine, 10, Len(TempLine) - 10)) + 29))) & _
                Mid(TempLine, 10, Len(TempLine) - 10)
                TempLine = Space(Len(TempLine))
            End If
            If Mid(UCase(TempLine), 1, 5) = "<FONT" Then
                ReparseStyleData = (Chr(27) & "FT") & _
                (Chr(CInt(Len(Mid(TempLine, 7, Len(TempLine) - 7)) + 29))) & _
                Mid(TempLine, 7, Len(TempLine) - 7)
                TempLine = Space(Len(TempLine))
            End If
            If Mid(UCase(TempLine), 1, 6) = "</FONT" Then
                ReparseStyleData = (Chr(28) & "FT") & _
                (Chr(CInt(Len(Mid(TempLine, 8, Len(TempLine) - 8)) + 29))) & _
                Mid(TempLine, 8, Len(TempLine) - 8)
                TempLine = Space(Len(TempLine))
            End If

            If Mid(TempLine, 1, 1) <> " " Then

                ' Plain tags map to fixed two-letter codes. Anything not listed, including
                ' "</HALFBREAK>", falls to Case Else and becomes Chr(27) or Chr(28) followed by
                ' the upper-cased tag name. For example, "</xyz>" becomes Chr(28) & "XYZ".
                Select Case UCase(TempLine)
                    Case "<B>" : ReparseStyleData = (Chr(27) & "FB")
                    Case "</B>" : ReparseStyleData = (Chr(28) & "FB")
                    Case "<I>" : ReparseStyleData = (Chr(27) & "FI")
                    Case "</I>" : ReparseStyleData = (Chr(28) & "FI")
                    Case "<U>" : ReparseStyleData = (Chr(27) & "FU")
                    Case "</U>" : ReparseStyleData = (Chr(28) & "FU")
                    Case "<JLEFT>" : ReparseStyleData = (Chr(27) & "JL")
                    Case "</JLEFT>" : ReparseStyleData = (Chr(28) & "JL")
                    Case "<JRIGHT>" : ReparseStyleData = (Chr(27) & "JR")
                    Case "</JRIGHT>" : ReparseStyleData = (Chr(28) & "JR")
                    Case "<JCENTER>" : ReparseStyleData = (Chr(27) & "JC")
                    Case "</JCENTER>" : ReparseStyleData = (Chr(28) & "JC")
                    Case "<STRIKE>" : ReparseStyleData = (Chr(27) & "FS")
                    Case "</STRIKE>" : ReparseStyleData = (Chr(28) & "FS")
                    Case "<URL>" : ReparseStyleData = (Chr(27) & "HY")
                    Case "</URL>" : ReparseStyleData = (Chr(28) & "HY")
                    Case "<UL>" : ReparseStyleData = (Chr(27) & "LU")
                    Case "</UL>" : ReparseStyleData = (Chr(28) & "LU")
                    Case "<OL>" : ReparseStyleData = (Chr(27) & "LO")
                    Case "</OL>" : ReparseStyleData = (Chr(28) & "LO")
                    Case "<LI>" : ReparseStyleData = (Chr(27) & "LI")
                    Case "</LI>" : ReparseStyleData = (Chr(28) & "LI")
                    Case "<HALFBREAK>" : ReparseStyleData = (Chr(27) & "BH")
                    Case Else
                        ' A "/" in the second position marks a closing tag, so the name starts one
                        ' character later.
                        If Mid(TempLine, 2, 1) = "/" Then
                            ReparseStyleData = Chr(28)
                            TempStart = 3
                        Else
                            ReparseStyleData = Chr(27)
                            TempStart = 2
                        End If
                        ReparseStyleData = ReparseStyleData & UCase(Mid(TempLine, TempStart, InStr(TempLine, ">") - TempStart))
                End Select
            End If

            ' Splice the converted code in place of the tag. TempLine keeps its original length
            ' even after being blanked, so the "<" position plus Len(TempLine) always lands just
            ' past the tag's ">" and the whole tag is removed. For example, "x<b>y" becomes "x" &
            ' Chr(27) & "FB" & "y".
            StyleToParse = Strings.Left(StyleToParse, TagAt - 1) & ReparseStyleData & Mid(StyleToParse, (TagAt + Len(TempLine)))
            TagAt = InStr(TagAt + Len(ReparseStyleData), StyleToParse, "<")
        Loop
        ' Square brackets become angle brackets only after every tag has been converted. This way
        ' placeholders such as "[TAG]" are stored as "<TAG>" instead of being turned into control
        ' codes by the loop above.
        Do While InStr(StyleToParse, "[") <> 0
            ' The Mid statement replaces no more characters than its one-character replacement, so
            ' each pass changes exactly one "[".
            Mid(StyleToParse, InStr(StyleToParse, "[")) = "<"
        Loop
        Do While InStr(StyleToParse, "]") <> 0
            Mid(StyleToParse, InStr(StyleToParse, "]")) = ">"
        Loop
        Return StyleToParse

    End Function

    ''' <summary>
    ''' Handles the SelectedIndexChanged event of the ComboBox4 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub ComboBox4SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same insertion as for ComboBox1, into the Header field.
        Dim i As Integer
        With TextBox9
            i = .SelectionStart
            .Text = CStr(Strings.Left(.Text, TextBox9.SelectionStart) + ComboBox4.SelectedItem + Mid(.Text, TextBox9.SelectionStart + 1))
            .Focus()
            .SelectionLength = 0
            .SelectionStart = i + Len(ComboBox4.SelectedItem)
        End With
        ComboBox4.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Handles the SelectedIndexChanged event of the ComboBox5 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub ComboBox5SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same insertion as for ComboBox1, into the Footer field.
        Dim i As Integer
        With TextBox10
            i = .SelectionStart
            .Text = CStr(Strings.Left(.Text, TextBox10.SelectionStart) + ComboBox5.SelectedItem + Mid(.Text, TextBox10.SelectionStart + 1))
            .Focus()
            .SelectionLength = 0
            .SelectionStart = i + Len(ComboBox5.SelectedItem)
        End With
        ComboBox5.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Handles the SelectedIndexChanged event of the ComboBox6 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub ComboBox6SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same insertion as for ComboBox1, into the Document Start field.
        Dim i As Integer
        With TextBox11
            i = .SelectionStart
            .Text = CStr(Strings.Left(.Text, TextBox11.SelectionStart) + ComboBox6.SelectedItem + Mid(.Text, TextBox11.SelectionStart + 1))
            .Focus()
            .SelectionLength = 0
            .SelectionStart = i + Len(ComboBox6.SelectedItem)
        End With
        ComboBox6.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Handles the SelectedIndexChanged event of the ComboBox7 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub ComboBox7SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same insertion as for ComboBox1, into the Document End field.
        Dim i As Integer
        With TextBox12
            i = .SelectionStart
            .Text = CStr(Strings.Left(.Text, TextBox12.SelectionStart) + ComboBox7.SelectedItem + Mid(.Text, TextBox12.SelectionStart + 1))
            .Focus()
            .SelectionLength = 0
            .SelectionStart = i + Len(ComboBox7.SelectedItem)
        End With
        ComboBox7.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Handles the SelectedIndexChanged event of the ComboBox8 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub ComboBox8SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same insertion as for ComboBox1, into the Section Start field.
        Dim i As Integer
        With TextBox13
            i = .SelectionStart
            .Text = CStr(Strings.Left(.Text, TextBox13.SelectionStart) + ComboBox8.SelectedItem + Mid(.Text, TextBox13.SelectionStart + 1))
            .Focus()
            .SelectionLength = 0
            .SelectionStart = i + Len(ComboBox8.SelectedItem)
        End With
        ComboBox8.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Handles the SelectedIndexChanged event of the ComboBox9 control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Public Sub ComboBox9SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same insertion as for ComboBox1, into the Section End field.
        Dim i As Integer
        With TextBox14
            i = .SelectionStart
            .Text = CStr(Strings.Left(.Text, TextBox14.SelectionStart) + ComboBox9.SelectedItem + Mid(.Text, TextBox14.SelectionStart + 1))
            .Focus()
            .SelectionLength = 0
            .SelectionStart = i + Len(ComboBox9.SelectedItem)
        End With
        ComboBox9.SelectedIndex = -1
    End Sub

End Class
