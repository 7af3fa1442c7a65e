''' <summary>
''' Options dialog for the program's preferences and output styles. Closing only hides the form, so
''' one instance keeps its control values between showings. The save button writes every setting to
''' a binary preferences file in a fixed order, then pushes the grid colours and the date-parsing
''' order into FForm3 and the shared globals. Picking a style copies that style's column of
''' StyleData into the global style strings. The edit and new buttons fill FForm6 for a modal edit,
''' and ParseStyleForEdit turns the stored control-character codes into readable angle-bracket tags.
''' </summary>
Public Class Options

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Hides without writing anything, but edited values stay in the controls and are still
        ' there the next time the form is shown.
        Me.Hide()
    End Sub

    Private Sub Options_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Cancelling the close and hiding instead keeps the instance and its controls alive for
        ' the next showing.
        e.Cancel = True
        Me.Hide()
    End Sub

    Public Sub StyleList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyleList.SelectedIndexChanged
        ' Other code can set DontActivateStyle to change the selection without ActivateStyle
        ' running.
        If DontActivateStyle = False Then ActivateStyle()
    End Sub

    Public Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The path is taken only on OK, so cancelling the folder browser keeps the current home
        ' folder.
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then HomeFolder.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    Public Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        'Write preferences to preferences file.

        If Dir$(PrefLocation) <> "" Then Kill(PrefLocation)
        ' The order and data type of each FilePut below fix the file layout, so adding, removing
        ' or reordering a field changes the format.
        FileOpen(1, PrefLocation, OpenMode.Binary)

        FilePut(1, FSVersion)
        ' The string is written with StringIsFixedLength True and so carries no length descriptor
        ' of its own; this Integer length written just before it marks where it ends.
        FilePut(1, Len(HomeFolder.Text))
        FilePut(1, HomeFolder.Text, , True)
        FilePut(1, Standards_Flag.Checked)
        FilePut(1, Standards_Source_CredentialURL.Checked)
        FilePut(1, Standards_Source_Credentials.Checked)
        FilePut(1, Standards_Source_Authors.Checked)
        FilePut(1, Standards_Source_Volume.Checked)
        FilePut(1, Standards_Source_Publication.Checked)
        FilePut(1, Standards_Source_Organization.Checked)
        FilePut(1, Standards_Source_Date.Checked)
        FilePut(1, Standards_Source_URL.Checked)
        FilePut(1, Standards_Source_Name.Checked)
        FilePut(1, Standards_Category.Checked)
        FilePut(1, Standards_Impact.Checked)
        FilePut(1, Standards_Tag.Checked)
        FilePut(1, Standards_Evidence.Checked)
        FilePut(1, Standards_Source.Checked)
        FilePut(1, Standards_PageNumber.Checked)
        Dim TStyleName As String = StyleList.SelectedItem
        FilePut(1, Len(TStyleName))
        FilePut(1, TStyleName, , True)
        ' Each colour is stored as three single bytes (R, G, B), with no alpha.
        FilePut(1, BG_Color1.BackColor.R)
        FilePut(1, BG_Color1.BackColor.G)
        FilePut(1, BG_Color1.BackColor.B)
        FilePut(1, BG_Color2.BackColor.R)
        FilePut(1, BG_Color2.BackColor.G)
        FilePut(1, BG_Color2.BackColor.B)
        FilePut(1, Autosave.Checked)
        FilePut(1, WarnVersion.Checked)
        FilePut(1, Evidence_AutoExpand.Checked)
        FilePut(1, Standards_Summary.Checked)

        ' Values are written at their own control types, so the number of bytes for each field
        ' follows that type.
        FilePut(1, TopYear.Value)
        FilePut(1, DateOrder.SelectedIndex)
        FilePut(1, Len(DefaultDateFmt.Text))
        FilePut(1, DefaultDateFmt.Text, , True)

        FileClose(1)

        ' The new colours are applied to both the table style and the grid itself, so the grid
        ' changes at once, without a restart.
        FForm3.DataGrid1.TableStyles.Item(0).BackColor = BG_Color1.BackColor
        FForm3.DataGrid1.TableStyles.Item(0).AlternatingBackColor = BG_Color2.BackColor
        FForm3.DataGrid1.BackColor = BG_Color1.BackColor
        FForm3.DataGrid1.AlternatingBackColor = BG_Color2.BackColor
        ' Keeps the last three characters of the chosen date order plus a space; for example an
        ' item ending in "YMD" gives "YMD ".
        DateParsePref = Microsoft.VisualBasic.Right(DateOrder.SelectedItem, 3) + " "

        Me.Hide()

    End Sub

    Sub ActivateStyle()
        ' StyleData is indexed by (row, style index): rows 1 to 4 are shown on this form, rows 5
        ' to 13 go into the global style strings, row 14 is a "1" flag and row 15 is the style's
        ' own date format.
        Style_Author.Text = StyleData(1, StyleList.SelectedIndex)
        Style_Copyright.Text = StyleData(2, StyleList.SelectedIndex)
        Style_Version.Text = StyleData(3, StyleList.SelectedIndex)
        Style_Description.Text = StyleData(4, StyleList.SelectedIndex)
        StyleString = StyleData(5, StyleList.SelectedIndex)
        StyleString_Source = StyleData(6, StyleList.SelectedIndex)
        StyleString_Authors = StyleData(7, StyleList.SelectedIndex)
        StyleString_Header = StyleData(8, StyleList.SelectedIndex)
        StyleString_Footer = StyleData(9, StyleList.SelectedIndex)
        StyleString_DocStart = StyleData(10, StyleList.SelectedIndex)
        StyleString_DocEnd = StyleData(11, StyleList.SelectedIndex)
        StyleString_SectionStart = StyleData(12, StyleList.SelectedIndex)
        StyleString_SectionEnd = StyleData(13, StyleList.SelectedIndex)
        Style_MunchDates = StyleData(14, StyleList.SelectedIndex)
        ' Only the exact string "1" turns on the style's date format; any other value falls back
        ' to the user's default date format from this form.
        If Style_MunchDates = "1" Then DateStyle = StyleData(15, StyleList.SelectedIndex) Else DateStyle = DefaultDateFmt.Text
    End Sub


    ''' <summary>
    ''' Loads the selected style into FForm6; the encoded rows go through ParseStyleForEdit, while
    ''' rows 1 to 4 and 15 are copied as they are.
    ''' </summary>
    Public Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        'Display the style in edit mode.

        StyleNewTrue = False
        FForm6.TextBox4.Text = StyleList.SelectedItem
        FForm6.TextBox1.Text = ParseStyleForEdit(StyleData(5, StyleList.SelectedIndex))
        FForm6.TextBox2.Text = ParseStyleForEdit(StyleData(6, StyleList.SelectedIndex))
        FForm6.TextBox3.Text = ParseStyleForEdit(StyleData(7, StyleList.SelectedIndex))
        FForm6.TextBox5.Text = StyleData(1, StyleList.SelectedIndex)
        FForm6.TextBox6.Text = StyleData(2, StyleList.SelectedIndex)
        FForm6.TextBox7.Text = StyleData(3, StyleList.SelectedIndex)
        FForm6.TextBox8.Text = StyleData(4, StyleList.SelectedIndex)
        FForm6.TextBox9.Text = ParseStyleForEdit(StyleData(8, StyleList.SelectedIndex))
        FForm6.TextBox10.Text = ParseStyleForEdit(StyleData(9, StyleList.SelectedIndex))
        FForm6.TextBox11.Text = ParseStyleForEdit(StyleData(10, StyleList.SelectedIndex))
        FForm6.TextBox12.Text = ParseStyleForEdit(StyleData(11, StyleList.SelectedIndex))
        FForm6.TextBox13.Text = ParseStyleForEdit(StyleData(12, StyleList.SelectedIndex))
        FForm6.TextBox14.Text = ParseStyleForEdit(StyleData(13, StyleList.SelectedIndex))
        If StyleData(14, StyleList.SelectedIndex) = "1" Then FForm6.ScanDates.Checked = True Else FForm6.ScanDates.Checked = False
        FForm6.DateOutStyle.Text = StyleData(15, StyleList.SelectedIndex)
        ' Clears the tag and colour of the four formatting buttons, so no state is carried over
        ' from the last edit.
        FForm6.Bold1.Tag = ""
        FForm6.Bold1.ResetBackColor()
        FForm6.Italic1.Tag = ""
        FForm6.Italic1.ResetBackColor()
        FForm6.Underline1.Tag = ""
        FForm6.Underline1.ResetBackColor()
        FForm6.Strike1.Tag = ""
        FForm6.Strike1.ResetBackColor()
        FForm6.ShowDialog()
    End Sub

    Public Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        'Display a blank style in edit mode.

        StyleNewTrue = True
        FForm6.TextBox4.Text = ""
        FForm6.TextBox1.Text = ""
        FForm6.TextBox2.Text = ""
        FForm6.TextBox3.Text = ""
        FForm6.TextBox5.Text = ""
        FForm6.TextBox6.Text = ""
        FForm6.TextBox7.Text = ""
        FForm6.TextBox8.Text = ""
        FForm6.TextBox9.Text = ""
        FForm6.TextBox10.Text = ""
        FForm6.TextBox11.Text = ""
        FForm6.TextBox12.Text = ""
        FForm6.TextBox13.Text = ""
        FForm6.TextBox14.Text = ""
        FForm6.ScanDates.Checked = False
        FForm6.DateOutStyle.Text = ""
        FForm6.Bold1.Tag = ""
        FForm6.Bold1.ResetBackColor()
        FForm6.Italic1.Tag = ""
        FForm6.Italic1.ResetBackColor()
        FForm6.Underline1.Tag = ""
        FForm6.Underline1.ResetBackColor()
        FForm6.Strike1.Tag = ""
        FForm6.Strike1.ResetBackColor()
        FForm6.ShowDialog()
    End Sub

    ''' <summary>
    ''' An opening code is Chr(27) and a closing code is Chr(28), each followed by two letters; both
    ''' become tags such as "&lt;b&gt;" or "&lt;/b&gt;".
    ''' </summary>
    Function ParseStyleForEdit(ByVal StyleToParse As String) As String
        Dim TagText As String = ""
        Dim ValueLength As Integer = 0

        ' Literal angle brackets become square ones first, so the only "<" and ">" in the result
        ' are the tags added below. The number character of an indent or size code is skipped, as
        ' 31 and 33 give "<" and ">" there.
        Dim At As Integer
        For At = 1 To Len(StyleToParse)
            ' Mid$ used as a statement on the left below replaces the character in place, so the
            ' length stays the same and the loop index stays valid.
            If At > 2 AndAlso InStr(Chr(27) & Chr(28), Mid$(StyleToParse, At - 2, 1)) > 0 AndAlso InStr("PT", Mid$(StyleToParse, At - 1, 1)) > 0 Then Continue For
            If Mid$(StyleToParse, At, 1) = "<" Then Mid$(StyleToParse, At, 1) = "["
            If Mid$(StyleToParse, At, 1) = ">" Then Mid$(StyleToParse, At, 1) = "]"
        Next

        ' Each pass replaces the first Chr(27) in the string, so the loop ends once every opening
        ' code has been turned into a tag.
        While InStr(StyleToParse, Chr(27)) <> 0

            Dim Code As String
            Code = Mid$(StyleToParse, InStr(StyleToParse, Chr(27)) + 1, 2)

            If Mid$(Code, 1, 1) = "P" Then
                ' For P and T the second character holds a number equal to its character code
                ' minus 29; for example Chr(32) gives "<indent3>". Trim$ removes the leading space
                ' that Str$ puts before positive numbers.
                TagText = "<indent" & Trim$(Str$(Asc(Mid$(Code, 2, 1)) - 29)) & ">"
                Code = "$$"
            End If
            If Mid$(Code, 1, 1) = "T" Then
                TagText = "<size" & Trim$(Str$((Asc(Mid$(Code, 2, 1)) - 29))) & ">"
                Code = "$$"
            End If

            If Code = "CF" Then
                TagText = "<color="
                ' CF, CB and FT are followed by a length character (code minus 29) and then a
                ' value of that length. The length character is removed, and ">" is put after the
                ' value. For example ESC,"CF",Chr(32),"red" becomes ESC,"CF","red>", and then
                ' "<color=red>" once the escape and code are replaced below.
                ValueLength = Asc(Mid$(StyleToParse, InStr(StyleToParse, Chr(27)) + 3, 1)) - 29
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2) & Mid$(StyleToParse, InStr(StyleToParse, Chr(27)) + 4)
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2 + ValueLength) & ">" & Mid$(StyleToParse, InStr(StyleToParse, Chr(27)) + 3 + ValueLength)
                ' "$$" marks a code already handled above, so the Select Case leaves TagText
                ' alone.
                Code = "$$"
            End If

            If Code = "CB" Then
                TagText = "<bcolor="
                ValueLength = Asc(Mid$(StyleToParse, InStr(StyleToParse, Chr(27)) + 3, 1)) - 29
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2) & Mid$(StyleToParse, InStr(StyleToParse, Chr(27)) + 4)
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2 + ValueLength) & ">" & Mid$(StyleToParse, InStr(StyleToParse, Chr(27)) + 3 + ValueLength)
                Code = "$$"
            End If

            If Code = "FT" Then
                TagText = "<font="
                ValueLength = Asc(Mid$(StyleToParse, InStr(StyleToParse, Chr(27)) + 3, 1)) - 29
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2) & Mid$(StyleToParse, InStr(StyleToParse, Chr(27)) + 4)
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) + 2 + ValueLength) & ">" & Mid$(StyleToParse, InStr(StyleToParse, Chr(27)) + 3 + ValueLength)
                Code = "$$"
            End If


            Select Case Code
                Case "FB" : TagText = "<b>"
                Case "FI" : TagText = "<i>"
                Case "FU" : TagText = "<u>"
                Case "FS" : TagText = "<strike>"
                Case "JL" : TagText = "<jleft>"
                Case "JR" : TagText = "<jright>"
                Case "JC" : TagText = "<jcenter>"
                Case "HY" : TagText = "<url>"
                Case "LU" : TagText = "<ul>"
                Case "LO" : TagText = "<ol>"
                Case "LI" : TagText = "<li>"
                Case "BH" : TagText = "<halfbreak>"
                Case "$$"
                ' An unknown code is still turned into a tag with its two letters as they are, so
                ' no escape is left behind and the loop always moves on.
                Case Else : TagText = "<" & Code & ">"
            End Select

            ' Drops the escape and its two code letters (three characters) and puts TagText in
            ' their place.
            StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(27)) - 1) & TagText & Mid$(StyleToParse, InStr(StyleToParse, Chr(27)) + 3)

        End While

        ' Closing codes are handled the same way after every opening code has been done. BH has no
        ' case here, so a closing BH comes out through Case Else as "</BH>".
        While InStr(StyleToParse, Chr(28)) <> 0

            Dim Code As String
            Code = Mid$(StyleToParse, InStr(StyleToParse, Chr(28)) + 1, 2)

            If Mid$(Code, 1, 1) = "P" Then
                TagText = "</indent" & Trim$(Str$(Asc(Mid$(Code, 2, 1)) - 29)) & ">"
                Code = "$$"
            End If
            If Mid$(Code, 1, 1) = "T" Then
                TagText = "</size" & Trim$(Str$((Asc(Mid$(Code, 2, 1)) - 29))) & ">"
                Code = "$$"
            End If

            If Code = "CF" Then
                TagText = "</color="
                ValueLength = Asc(Mid$(StyleToParse, InStr(StyleToParse, Chr(28)) + 3, 1)) - 29
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2) & Mid$(StyleToParse, InStr(StyleToParse, Chr(28)) + 4)
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2 + ValueLength) & ">" & Mid$(StyleToParse, InStr(StyleToParse, Chr(28)) + 3 + ValueLength)
                Code = "$$"
            End If

            If Code = "CB" Then
                TagText = "</bcolor="
                ValueLength = Asc(Mid$(StyleToParse, InStr(StyleToParse, Chr(28)) + 3, 1)) - 29
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2) & Mid$(StyleToParse, InStr(StyleToParse, Chr(28)) + 4)
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2 + ValueLength) & ">" & Mid$(StyleToParse, InStr(StyleToParse, Chr(28)) + 3 + ValueLength)
                Code = "$$"
            End If

            If Code = "FT" Then
                TagText = "</font="
                ValueLength = Asc(Mid$(StyleToParse, InStr(StyleToParse, Chr(28)) + 3, 1)) - 29
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2) & Mid$(StyleToParse, InStr(StyleToParse, Chr(28)) + 4)
                StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) + 2 + ValueLength) & ">" & Mid$(StyleToParse, InStr(StyleToParse, Chr(28)) + 3 + ValueLength)
                Code = "$$"
            End If

            Select Case Code
                Case "FB" : TagText = "</b>"
                Case "FI" : TagText = "</i>"
                Case "FU" : TagText = "</u>"
                Case "FS" : TagText = "</strike>"
                Case "JL" : TagText = "</jleft>"
                Case "JR" : TagText = "</jright>"
                Case "JC" : TagText = "</jcenter>"
                Case "HY" : TagText = "</url>"
                Case "LU" : TagText = "</ul>"
                Case "LO" : TagText = "</ol>"
                Case "LI" : TagText = "</li>"
                Case "$$"
                Case Else : TagText = "</" & Code & ">"
            End Select
            StyleToParse = Microsoft.VisualBasic.Left(StyleToParse, InStr(StyleToParse, Chr(28)) - 1) & TagText & Mid$(StyleToParse, InStr(StyleToParse, Chr(28)) + 3)
        End While

        ParseStyleForEdit = StyleToParse
    End Function

    Public Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ColorDialog1.Color = BG_Color1.BackColor
        ' If the dialog is cancelled its Color stays at the value set above, so copying it back
        ' leaves the colour as it was. The new colour is only saved and applied when Button1 is
        ' clicked.
        ColorDialog1.ShowDialog()
        BG_Color1.BackColor = ColorDialog1.Color
    End Sub

    Public Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ColorDialog1.Color = BG_Color2.BackColor
        ColorDialog1.ShowDialog()
        BG_Color2.BackColor = ColorDialog1.Color
    End Sub

    Public Sub TopYearValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Shows the start of a 100-year window that ends at TopYear; for example 2029 gives 1930.
        BaseYear.Text = Trim$(Str$(TopYear.Value - 99))
    End Sub

End Class
