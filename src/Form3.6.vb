' Loads a brief from disk into the form's shared state: the Sources and Authors arrays, the
' Evidence table, ComboBox1 and ComboBox2 on FForm1, and CheckedListBox1 on FForm2. LoadFile first
' deals with unsaved work, then picks a reader by name: a name ending in .XBRIEF goes to
' Load_xBrief, and any other file is read as length-prefixed binary, with FitsInBrief guarding
' each size. Load_xBrief reads text line by line and relies on WhatXMLTag, BetweenTags and
' ParseESEv_In to take each line apart. Both readers read OpenFileDialog1.FileName through file
' number 1 and clear the lists before the data is known to be good. A good load clears
' FileModified and sets FileBeenSaved, while a bad one shows an error, closes file 1 and clears
' FileBeenSaved.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads whatever OpenFileDialog1.FileName names, so the caller must set it first. A modified
    ''' brief is saved, or the load is abandoned, before anything is read. With Autosave checked no
    ''' question is asked, and answering No carries on without saving.
    ''' </summary>
    Public Sub LoadFile()
        Dim temp As Integer
        Dim temp2 As Integer
        Dim FileVersion As Single

        'Check if unsaved progress
        If FileModified Then
            If FOptions.Autosave.Checked Then
                temp = vbYes
            Else
                temp = MsgBox("File modified. Do you want to save your changes?", vbQuestion Or vbYesNoCancel, "Unsaved data")
            End If

            If temp = vbYes Then
                If FileBeenSaved Then
                    Call SaveFile()
                Else
                    temp = SaveFileDialog1.ShowDialog
                    ' DialogResult.OK and vbOK share the value 1, so this comparison works. Any
                    ' other result cancels the whole load and leaves the current brief untouched.
                    If temp <> vbOK Then
                        Exit Sub
                    End If
                    Call SaveFile()
                End If
            ElseIf temp = vbCancel Then
                Exit Sub
            End If
        End If

        ' The length test keeps a name that is only the extension out of the xBrief branch. UCase
        ' makes the match case-insensitive, so Debate.xbrief goes to Load_xBrief with BriefName
        ' set to Debate.
        If Len(OpenFileDialog1.FileName) > 7 Then
            If UCase(Microsoft.VisualBasic.Right(OpenFileDialog1.FileName, 7)) = ".XBRIEF" Then
                ' Dir on an existing full path returns only its file name, without the folder.
                BriefName = Dir(OpenFileDialog1.FileName)
                BriefName = Microsoft.VisualBasic.Left(BriefName, Len(BriefName) - 7)
                Call Load_xBrief()
                Exit Sub
            End If
        End If

        'Check that file even starts with FSB, and read the version
        FileOpen(1, OpenFileDialog1.FileName, OpenMode.Binary)
        BriefName = Dir(OpenFileDialog1.FileName)
        ' No extension check is made in this branch, and the last four characters are always cut,
        ' so Debate.abc gives Debate.
        BriefName = Microsoft.VisualBasic.Left(BriefName, Len(BriefName) - 4)
        Dim Signature As String
        Signature = "   " 'ensure that string is large enough for initial read
        ' In Binary mode FileGet reads as many bytes as the string already holds, so the three
        ' spaces make it take exactly the three signature bytes.
        FileGet(1, Signature)
        If Signature <> "FSB" Then
            MsgBox("The file you selected is not a valid FreeScribe brief, or is corrupted.", vbExclamation, "Error")
            FileClose(1)
            Exit Sub
        End If
        ' Later saves go to the file that was opened, once it is known to be a brief.
        SaveFileDialog1.FileName = OpenFileDialog1.FileName
        ' Fields are read strictly in file order, and each FileGet advances the position. Skipping
        ' or reordering a read shifts every later field.
        FileGet(1, FileVersion)
        If FileVersion < FSVersion And FOptions.WarnVersion.Checked Then
            Call MsgBox("The file you selected was saved using an older version of FreeScribe (" & Format(FileVersion, "0.0#") & "). If you change it, you may not be able to open it with the original version. (The file will continue to load.)", vbInformation, "Alert")
        End If
        FileGet(1, FileModDate)

        'Load Metadata
            Dim temp4 As Integer
            Dim tempstr As String
            ' Every string here is an Integer byte count followed by that many bytes. The count is
            ' checked against the bytes left before Space allocates, so a corrupt count jumps to
            ' InvalidBrief instead of requesting a huge or negative buffer.
            FileGet(1, temp4)
            If Not FitsInBrief(temp4) Then GoTo InvalidBrief
            tempstr = Space(temp4)
            FileGet(1, tempstr)
            SyncDB = tempstr
            FileGet(1, temp)

        'Load Sources
            If Not FitsInBrief(CLng(temp) * 40) Then GoTo InvalidBrief
            ' The two fixed entries hold positions 0 and 1, so source entries start at position 2.
            FForm1.ComboBox1.Items.Clear()
            FForm1.ComboBox1.Items.Add("--- Raw Text Block ---")
            FForm1.ComboBox1.Items.Add("--- Section Header ---")
            ' Each source gets one column with its ten fields as rows. Column 0 is allocated but
            ' never filled, so source n sits at column n.
            ReDim Sources(9, temp)
            For temp2 = 1 To temp
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                Sources(0, temp2) = tempstr          'ID (always the array location number)
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                Sources(1, temp2) = tempstr          'URL
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                Sources(2, temp2) = tempstr          'Title
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                Sources(3, temp2) = tempstr          'Type
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                Sources(4, temp2) = tempstr          'Date
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                Sources(5, temp2) = tempstr          'Access Date
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                Sources(6, temp2) = tempstr          'Publication
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                Sources(7, temp2) = tempstr          'PublisherOrRfcNum
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                Sources(8, temp2) = tempstr          'Name (Plaintext)
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                Sources(9, temp2) = tempstr          'Authors (combobox index)

                ' A source with neither title nor type is stored but gets no list entry. For
                ' example, plaintext source 3 named Smith shows Smith, 128 spaces, then 3. A full
                ' source shows title, field 5 and field 6 joined by commas. Trim removes the
                ' leading space that Str puts before a positive number.
                If Sources(2, temp2) <> "" Or Sources(3, temp2) <> "" Then
                    If Sources(3, temp2) = "1" Then 'Plaintext
                        FForm1.ComboBox1.Items.Add(Sources(8, temp2) & Space(128) & Trim(Str(temp2)))
                    Else 'Full
                        FForm1.ComboBox1.Items.Add(Sources(2, temp2) & ", " & Sources(5, temp2) & ", " & Sources(6, temp2) & Space(128) & Trim(Str(temp2)))
                    End If
                End If
            Next temp2

        'Load the authors properly
            FileGet(1, temp)
            ' Three length-prefixed fields per author give a floor of 12 bytes each.
            If Not FitsInBrief(CLng(temp) * 12) Then GoTo InvalidBrief
            FForm2.CheckedListBox1.Items.Clear()
            ' As with Sources, column 0 stays empty and author n is at column n.
            ReDim Authors(3, temp)
            For temp2 = 1 To temp
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                Authors(1, temp2) = tempstr  'Name
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                Authors(2, temp2) = tempstr  'Periodical Name
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                Authors(3, temp2) = tempstr  'Periodical Date
                If Authors(1, temp2) <> "" Then
                    ' Str is not trimmed here, so author 4 ends in 64 spaces and then " 4", with
                    ' the leading space kept.
                    FForm2.CheckedListBox1.Items.Add(Authors(1, temp2) & Space(64) & Str(temp2))
                End If
            Next temp2

        ' A count comes first, then one length-prefixed string per impact, so each impact needs at
        ' least 4 bytes. "(new impact)" stays at position 0 ahead of them.
        FileGet(1, temp)
        If Not FitsInBrief(CLng(temp) * 4) Then GoTo InvalidBrief
        FForm1.ComboBox2.Items.Clear()
        FForm1.ComboBox2.Items.Add("(new impact)")
        For temp2 = 1 To temp
            FileGet(1, temp4)
            If Not FitsInBrief(temp4) Then GoTo InvalidBrief
            tempstr = Space(temp4)
            FileGet(1, tempstr)
            FForm1.ComboBox2.Items.Add(tempstr)
        Next temp2

        'Load Evidence
        FileGet(1, temp)
        ' Seven fields are always present, so 28 bytes is the minimum per card; the eighth field
        ' is read only for version 0.2 or later.
        If Not FitsInBrief(CLng(temp) * 28) Then GoTo InvalidBrief
        Evidence.Rows.Clear()
        For temp2 = 1 To temp
            FileGet(1, temp4)
            If Not FitsInBrief(temp4) Then GoTo InvalidBrief
            tempstr = Space(temp4)
            FileGet(1, tempstr)
            ' EvidenceBackCode is reused for every card, but all eight of its slots are
            ' overwritten before the row is added, so nothing carries over from the previous card.
            EvidenceBackCode(0) = tempstr  'Source ID
            FileGet(1, temp4)
            If Not FitsInBrief(temp4) Then GoTo InvalidBrief
            tempstr = Space(temp4)
            FileGet(1, tempstr)
            EvidenceBackCode(1) = tempstr  'Source Tag
            FileGet(1, temp4)
            If Not FitsInBrief(temp4) Then GoTo InvalidBrief
            tempstr = Space(temp4)
            FileGet(1, tempstr)
            EvidenceBackCode(2) = tempstr  'Evidence
            FileGet(1, temp4)
            If Not FitsInBrief(temp4) Then GoTo InvalidBrief
            tempstr = Space(temp4)
            FileGet(1, tempstr)
            EvidenceBackCode(3) = tempstr  'Category
            FileGet(1, temp4)
            If Not FitsInBrief(temp4) Then GoTo InvalidBrief
            tempstr = Space(temp4)
            FileGet(1, tempstr)
            EvidenceBackCode(4) = tempstr
            FileGet(1, temp4)
            If Not FitsInBrief(temp4) Then GoTo InvalidBrief
            tempstr = Space(temp4)
            FileGet(1, tempstr)
            EvidenceBackCode(5) = tempstr
            FileGet(1, temp4)
            If Not FitsInBrief(temp4) Then GoTo InvalidBrief
            tempstr = Space(temp4)
            FileGet(1, tempstr)
            EvidenceBackCode(6) = tempstr  'Impact
            ' Older files lack this field, so reading it would consume the next card's first
            ' length. The slot is blanked instead.
            If FileVersion >= 0.2 Then
                FileGet(1, temp4)
                If Not FitsInBrief(temp4) Then GoTo InvalidBrief
                tempstr = Space(temp4)
                FileGet(1, tempstr)
                EvidenceBackCode(7) = tempstr  'AddComments
            Else
                EvidenceBackCode(7) = ""
            End If

            ' A card with empty evidence text is still read, which keeps the position in step, but
            ' it is not added to the table.
            If EvidenceBackCode(2) <> "" Then
                ' The new row is the last one, so Count - 1 addresses it in the checks below.
                Evidence.Rows.Add(EvidenceBackCode)

                'Set all things read, that are not written to DB to properly typed blank values
                If Evidence.Rows(Evidence.Rows.Count - 1).Item(0) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(0) = ""
                If Evidence.Rows(Evidence.Rows.Count - 1).Item(1) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(1) = ""
                If Evidence.Rows(Evidence.Rows.Count - 1).Item(2) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(2) = ""
                If Evidence.Rows(Evidence.Rows.Count - 1).Item(3) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(3) = ""
                If Evidence.Rows(Evidence.Rows.Count - 1).Item(4) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(4) = ""
                If Evidence.Rows(Evidence.Rows.Count - 1).Item(5) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(5) = ""
                If Evidence.Rows(Evidence.Rows.Count - 1).Item(6) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(6) = ""
                If Evidence.Rows(Evidence.Rows.Count - 1).Item(7) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(7) = ""
            End If
        Next temp2

        FileClose(1)
        ' A later LoadFile will save this brief without showing the dialog, because FileBeenSaved
        ' is now set.
        FileModified = False
        FileBeenSaved = True
        Me.Text = BriefName & " - FreeScribe"
        Exit Sub

' This label is reached from any failed size check. SaveFileDialog1.FileName, FileModDate and
' SyncDB already hold values from the rejected file.
InvalidBrief:
        MsgBox("The file you selected is not a valid FreeScribe brief, or is corrupted.", vbExclamation, "Error")
        FileClose(1)
        ' The brief is now partly replaced, so the next save asks where to go.
        FileBeenSaved = False
    End Sub

    ''' <summary>
    ''' Seek(1) is the 1-based position of the next byte and LOF(1) is the file length, so LOF -
    ''' Seek + 1 is the count of unread bytes. For a 100-byte file at position 91, 10 passes and 11
    ''' fails. File number 1 must be open.
    ''' </summary>
    Private Function FitsInBrief(ByVal ByteCount As Long) As Boolean
        Return ByteCount >= 0 AndAlso ByteCount <= LOF(1) - Seek(1) + 1
    End Function

    ''' <summary>
    ''' Each line is classified by its first tag only. This method only uses BriefName for the
    ''' title, so BriefName must already be set, as LoadFile does.
    ''' </summary>
    Public Sub Load_xBrief()
        Dim FileLine As String

        'Is the correct file?
        FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)
        ' Only the first line is checked. After uppercasing it must be exactly <XBRIEF>, with no
        ' surrounding text or spaces.
        FileLine = UCase(LineInput(1))
        If FileLine <> "<XBRIEF>" Then
            MsgBox("The file you selected is not a valid Evidence Scribe brief, or is corrupted.", vbExclamation, "Error")
            FileClose(1)
            Exit Sub
        End If
        SaveFileDialog1.FileName = OpenFileDialog1.FileName

        'Prepare lists
        FForm1.ComboBox1.Items.Clear()
        FForm1.ComboBox1.Items.Add("--- Raw Text Block ---")
        FForm1.ComboBox1.Items.Add("--- Section Header ---")
        ' Keeping the first bound and resetting the second to 0 empties both arrays but keeps
        ' their row counts. The ReDim Preserve calls below reuse those counts.
        ReDim Sources(UBound(Sources), 0)
        ReDim Authors(UBound(Authors), 0)
        FForm2.CheckedListBox1.Items.Clear()
        FForm1.ComboBox2.Items.Clear()
        FForm1.ComboBox2.Items.Add("(new impact)")
        Evidence.Rows.Clear()

        Dim source_index As Integer
        Dim TopLevelTag As String
        Dim HierarchyLevel1 As String
        Dim HierarchyLevel2 As String
        Dim SourceType As String
        ' METADATA content is skipped, DATA is parsed and /XBRIEF ends the read. Any other line,
        ' blank ones included, shows a Not implemented message and is otherwise ignored.
        Do Until EOF(1)
            FileLine = LineInput(1)
            TopLevelTag = WhatXMLTag(FileLine)
            If TopLevelTag = "METADATA" Then
                Do Until WhatXMLTag(FileLine) = "/METADATA"
                    ' Every inner loop tests EOF before LineInput, so a file that ends inside an
                    ' element goes to CutShort.
                    If EOF(1) Then GoTo CutShort
                    FileLine = LineInput(1)
                Loop
            ElseIf TopLevelTag = "DATA" Then
                Do Until WhatXMLTag(FileLine) = "/DATA"

                    If EOF(1) Then GoTo CutShort
                    FileLine = LineInput(1)
                    HierarchyLevel1 = WhatXMLTag(FileLine)
                    If HierarchyLevel1 = "SOURCES" Then
                        ' Fields are stored under the column of the latest ID line. source_index
                        ' starts at 0 and keeps its value between sources, so a field before any
                        ' ID lands in column 0 or in the previous source.
                        Do Until WhatXMLTag(FileLine) = "/SOURCES"
                            If EOF(1) Then GoTo CutShort
                            FileLine = LineInput(1)
                            HierarchyLevel2 = WhatXMLTag(FileLine)
                            If HierarchyLevel2 = "ID" Then
                                ' IDs in the file count from 0 while columns count from 1, so
                                ' <ID>0</ID> selects column 1. Val gives 0 for non-numeric text.
                                ' Capping the ID at the file's byte length stops a corrupt ID from
                                ' growing the array without bound.
                                Dim IdValue As Double = Val(BetweenTags(FileLine)) + 1
                                If IdValue < 0 OrElse IdValue > LOF(1) Then
                                    MsgBox("The file you selected is not a valid Evidence Scribe brief, or is corrupted.", vbExclamation, "Error")
                                    FileClose(1)
                                    FileBeenSaved = False
                                    Exit Sub
                                End If
                                source_index = IdValue
                                ' ReDim Preserve may only change the last dimension, which is why
                                ' sources are indexed by the second subscript. A lower ID than one
                                ' already read never shrinks the array.
                                ReDim Preserve Sources(UBound(Sources), Math.Max(source_index, UBound(Sources, 2)))
                            ElseIf HierarchyLevel2 = "SOURCE_TYPE" Then
                                SourceType = BetweenTags(FileLine)
                                ' This comparison is case-sensitive, and BetweenTags keeps
                                ' surrounding spaces, so only the exact words FIELDS or PLAINTEXT
                                ' set the type. Code "1" marks plaintext, as LoadFile expects.
                                If SourceType = "FIELDS" Then
                                    Sources(3, source_index) = "2"
                                ElseIf SourceType = "PLAINTEXT" Then
                                    Sources(3, source_index) = "1"
                                End If
                            ElseIf HierarchyLevel2 = "SOURCE_PLAINTEXT" Then
                                ' Plaintext, URL, credentials and evidence text go through
                                ' ParseESEv_In; the other text fields are HTML-decoded instead.
                                Sources(8, source_index) = ParseESEv_In(BetweenTags(FileLine))
                            ElseIf HierarchyLevel2 = "SOURCE_NAME" Then
                                ' A name adds its list entry as soon as it is read, numbered with
                                ' the current source_index.
                                FForm1.ComboBox1.Items.Add(WebUtility.HtmlDecode(BetweenTags(FileLine)) & Space(128) & Trim(Str(source_index)))
                            ElseIf HierarchyLevel2 = "SOURCE_URL" Then
                                Sources(1, source_index) = ParseESEv_In(BetweenTags(FileLine))
                            ElseIf HierarchyLevel2 = "SOURCE_TITLE" Then
                                Sources(2, source_index) = WebUtility.HtmlDecode(BetweenTags(FileLine))
                            ElseIf HierarchyLevel2 = "SOURCE_DATE" Then
                                Sources(4, source_index) = ParseESDate_In(BetweenTags(FileLine))
                            ElseIf HierarchyLevel2 = "SOURCE_PUBLICATION" Then
                                Sources(6, source_index) = WebUtility.HtmlDecode(BetweenTags(FileLine))
                            ElseIf HierarchyLevel2 = "SOURCE_ID" Then
                                Sources(7, source_index) = WebUtility.HtmlDecode(BetweenTags(FileLine))
                            ElseIf HierarchyLevel2 = "SOURCE_CREDENTIALS" Then
                                Dim Credentials As String = ParseESEv_In(BetweenTags(FileLine))
                                If Trim(Credentials) <> "" Then
                                    ' Each nonblank credential appends a new author column, so
                                    ' repeated credentials become separate authors. The new
                                    ' author's number, followed by Chr(1), is stored in row 9 of
                                    ' the source.
                                    ReDim Preserve Authors(UBound(Authors), UBound(Authors, 2) + 1)
                                    Authors(1, UBound(Authors, 2)) = Credentials
                                    FForm2.CheckedListBox1.Items.Add(Credentials & Space(64) & Str(UBound(Authors, 2)))
                                    Sources(9, source_index) = Str(UBound(Authors, 2)) & Chr(1)
                                End If
                            ElseIf HierarchyLevel2 = "/SOURCES" Then
                                ' At the closing tag, only plaintext sources get a list entry,
                                ' built from row 8.
                                If Sources(3, source_index) = "1" Then
                                    FForm1.ComboBox1.Items.Add(Sources(8, source_index) & Space(128) & Trim(Str(source_index)))
                                End If
                                Exit Do
                            End If
                        Loop

                    ElseIf HierarchyLevel1 = "EVIDENCES" Then
                        ' Each card starts blank, so a field it omits does not keep the last
                        ' card's value.
                        ReDim EvidenceBackCode(UBound(EvidenceBackCode))
                        Do Until WhatXMLTag(FileLine) = "/EVIDENCES"
                            If EOF(1) Then GoTo CutShort
                            FileLine = LineInput(1)
                            HierarchyLevel2 = WhatXMLTag(FileLine)
                            If HierarchyLevel2 = "SOURCE_ID" Then
                                ' A card's source ID gets the same +1 shift, so a card naming
                                ' source 0 points to column 1.
                                EvidenceBackCode(0) = Trim(Str(Val(BetweenTags(FileLine)) + 1))
                            ElseIf HierarchyLevel2 = "TAG" Then
                                EvidenceBackCode(1) = WebUtility.HtmlDecode(BetweenTags(FileLine))
                            ElseIf HierarchyLevel2 = "EVIDENCE" Then
                                EvidenceBackCode(2) = ParseESEv_In(BetweenTags(FileLine))
                            ElseIf HierarchyLevel2 = "CATEGORY" Then
                                EvidenceBackCode(3) = WebUtility.HtmlDecode(BetweenTags(FileLine))
                            ElseIf HierarchyLevel2 = "IMPACT" Then
                                EvidenceBackCode(6) = WebUtility.HtmlDecode(BetweenTags(FileLine))
                                ' The impact is added to ComboBox2 only when it is nonblank and
                                ' IsImpactPresent returns False for the trimmed text. The stored
                                ' slot keeps the untrimmed text.
                                If Trim(EvidenceBackCode(6)) <> "" And Not IsImpactPresent(Trim(EvidenceBackCode(6))) Then
                                    FForm1.ComboBox2.Items.Add(EvidenceBackCode(6))
                                End If
                            ElseIf HierarchyLevel2 = "/EVIDENCES" Then
                                Exit Do
                            End If
                        Loop

                        ' Every EVIDENCES element adds a row, even with empty evidence text. Slots
                        ' 4, 5 and 7 are never set here.
                        Evidence.Rows.Add(EvidenceBackCode)
                        'Set all things read, that are not written to DB to properly typed blank values
                        If Evidence.Rows(Evidence.Rows.Count - 1).Item(0) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(0) = ""
                        If Evidence.Rows(Evidence.Rows.Count - 1).Item(1) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(1) = ""
                        If Evidence.Rows(Evidence.Rows.Count - 1).Item(2) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(2) = ""
                        If Evidence.Rows(Evidence.Rows.Count - 1).Item(3) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(3) = ""
                        If Evidence.Rows(Evidence.Rows.Count - 1).Item(4) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(4) = ""
                        If Evidence.Rows(Evidence.Rows.Count - 1).Item(5) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(5) = ""
                        If Evidence.Rows(Evidence.Rows.Count - 1).Item(6) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(6) = ""
                        If Evidence.Rows(Evidence.Rows.Count - 1).Item(7) Is DBNull.Value Then Evidence.Rows(Evidence.Rows.Count - 1).Item(7) = ""
                    ElseIf HierarchyLevel1 = "/DATA" Then
                        Exit Do
                    End If
                Loop

            ElseIf TopLevelTag = "/XBRIEF" Then
                Exit Do
            Else
                MsgBox("Not implemented: " & WhatXMLTag(FileLine))
            End If
        Loop

        FileClose(1)
        ' These are the same success steps as in LoadFile.
        FileModified = False
        FileBeenSaved = True
        Me.Text = BriefName & " - FreeScribe"
        Exit Sub

' A brief that ends before its closing tags ends here, so file number 1 is closed and the next
' save asks where to go.
CutShort:
        MsgBox("The file you selected is not a valid Evidence Scribe brief, or is corrupted.", vbExclamation, "Error")
        FileClose(1)
        FileBeenSaved = False
    End Sub

    ''' <summary>
    ''' Returns the first tag name on a line, uppercased: the characters after the first &lt; up to
    ''' a space or &gt;. For example, "  &lt;Source_Title&gt;Foo&lt;/Source_Title&gt;" gives
    ''' SOURCE_TITLE, "&lt;/ID&gt;" gives /ID, "&lt;ID n=2&gt;" gives ID, and a line without &lt;
    ''' gives an empty string.
    ''' </summary>
    Public Function WhatXMLTag(ByVal StringIn As String) As String
        Dim temp As Integer
        Dim TempString As String
        Dim OpenedTag As Boolean

        TempString = "" : OpenedTag = False
        StringIn = LTrim(StringIn)
        For temp = 1 To Len(StringIn)
            If OpenedTag Then
                If InStr(" >", Mid(StringIn, temp, 1)) Then
                    OpenedTag = False
                    Exit For
                Else
                    TempString = TempString & Mid(StringIn, temp, 1)
                End If
            End If
            ' The < test comes after the collecting branch, so the opening bracket itself is not
            ' added to the name.
            If Mid(StringIn, temp, 1) = "<" Then OpenedTag = True
        Next temp
        WhatXMLTag = UCase(TempString)
    End Function

    ''' <summary>
    ''' Returns the text after the first &gt; up to the next &lt;, untrimmed.
    ''' "&lt;ID&gt;3&lt;/ID&gt;" gives "3" and "&lt;TAG&gt; a &lt;/TAG&gt;" gives " a ". A line with
    ''' no &gt; gives an empty string, and text without a closing tag runs to the end of the line.
    ''' </summary>
    Public Function BetweenTags(ByVal StringIn As String) As String
        Dim temp As Integer
        Dim TempString As String
        Dim OpenedTag As Boolean

        TempString = "" : OpenedTag = False
        StringIn = LTrim(StringIn)
        For temp = 1 To Len(StringIn)
            If OpenedTag Then
                If Mid(StringIn, temp, 1) = "<" Then Exit For
                TempString = TempString & Mid(StringIn, temp, 1)
            End If
            If Mid(StringIn, temp, 1) = ">" Then OpenedTag = True
        Next temp
        BetweenTags = TempString
    End Function

    ''' <summary>
    ''' Undoes plus-and-percent escaping: + becomes a space, and %XX becomes the character with hex
    ''' code XX. Tracing "a+b%41c": position 2 becomes a space, then at position 4 %41 becomes A and
    ''' its digits are cut, giving "a bAc".
    ''' </summary>
    Public Function ParseESEv_In(ByVal StringIn As String) As String
        Dim i As Integer
        Dim TempChar As String

        For i = 1 To Len(StringIn)
            TempChar = Mid(StringIn, i, 1)
            If TempChar = "+" Then
                Mid(StringIn, i, 1) = " "
            ElseIf TempChar = "%" Then
                ' The decoded character is written over the % and the loop moves past it, so it is
                ' never decoded again; "%2B" yields "+", not a space.
                Mid(StringIn, i, 1) = Chr(Val("&H" & Mid(StringIn, i + 1, 2)))
                ' The loop bound was fixed at the original length. Once the string shrinks, Mid
                ' past the end returns an empty string, so the extra passes change nothing.
                StringIn = Microsoft.VisualBasic.Left(StringIn, i) & Mid(StringIn, i + 3)
            End If
        Next i
        ParseESEv_In = StringIn
    End Function
End Class
