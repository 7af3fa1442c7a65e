' Writes the evidence list to a file by expanding text templates, then can hand that file to a
' converter program. MenuItem21_Click opens the output file and writes the brief name, the
' document start, a section opening, one block per evidence row, a section closing and the
' document end, in that order. Export_MunchSection, Export_MunchSource and Export_MunchAuthors
' each walk a style template one character at a time, replacing <NAME> placeholders with data and
' appending to the shared OutString. Callers clear OutString before a step and write it to file
' number 1 after. Text between "{" and "}" forms a group that is handed to Export_RemoveNull when
' any field in it came out empty.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

#Region "Export Word"



    'Ask for file name (fsx version)
    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click

        Dim Results As Integer

        ' These three group flags are declared once for the whole export, not per row; each "{"
        ' resets them, so a row whose template closes every group leaves nothing stale for the
        ' next row.
        Dim AndCount As Integer = 0
        Dim SkipEverything As Boolean
        Dim FoundAndable As Boolean = False
        SkipEverything = False

        'Setup for application.
        SaveFileDialog2.FileName = BriefName
        ' The dialog opens with BriefName already filled in as the suggested file name.
        Results = SaveFileDialog2.ShowDialog
        ' Cancel or closing the dialog exports nothing.
        If Results = DialogResult.OK Then

            Dim CurrentDir As String, SectionName As String
            Dim FileName As String = SaveFileDialog2.FileName
            ' The last four characters are taken to be a dot plus a three-letter extension, so
            ' "C:\Briefs\case.doc" becomes "C:\Briefs\case.fsx" whatever filter was chosen.
            FileName = Microsoft.VisualBasic.Left(FileName, Len(FileName) - 4) & ".fsx"
            ' Binary mode does not truncate an existing file, so an older, longer file would keep
            ' its trailing bytes unless it is deleted first.
            If Dir(FileName) <> "" Then
                Kill(FileName)
            End If
            ' File number 1 stays open for every FilePut below until FileClose; the helpers never
            ' write to it themselves, only into OutString.
            FileOpen(1, FileName, OpenMode.Binary)
            ' The first line of the output is always the brief name followed by CR LF, before any
            ' template text.
            FilePut(1, BriefName & vbCrLf)

            Dim SwitchedOn As Integer
            Dim FoundData As String = ""

            ' Clearing OutString first means only the document-start template output is written
            ' here.
            OutString = ""
            Export_MunchHeaders(StyleString_DocStart)
            FilePut(1, OutString)

            OutString = ""
            SectionName = ""
            ' The first section opens with an empty name, so any brace group in the section-start
            ' template that holds <NAME> or <UNAME> is passed to Export_RemoveNull.
            Export_MunchSection(True, SectionName)
            FilePut(1, OutString)

            Dim EvidenceOn As Integer, i As Integer
            Dim BodyText As String
            Dim UseText As String

            ' Column 0 decides how a row is written: "TEXT" and "HEAD" are special rows, and any
            ' other value is read with Val as an index into Sources.
            For EvidenceOn = 0 To Evidence.Rows.Count - 1
                OutString = ""
                ' A TEXT row writes only its column 2 text, reparsed and with brackets removed,
                ' and skips the evidence template entirely.
                If Evidence.Rows(EvidenceOn).Item(0) = "TEXT" Then
                    OutString &= RemoveBracketParse(FForm6.ReparseStyleData(Evidence.Rows(EvidenceOn).Item(2)))
                    FilePut(1, OutString, , True)
                ElseIf Evidence.Rows(EvidenceOn).Item(0) = "HEAD" Then
                    ' A heading closes the current section under its old name, switches the name,
                    ' then opens the next section; both templates land in the same OutString and
                    ' are written together.
                    Export_MunchSection(False, SectionName)
                    SectionName = RemoveBracketParse(FForm6.ReparseStyleData(Evidence.Rows(EvidenceOn).Item(2)))
                    Export_MunchSection(True, SectionName)
                    FilePut(1, OutString, , True)
                Else
                    ' Each row starts outside a tag, even if the previous row's template ended
                    ' partway into one.
                    SwitchedOn = 0

                    'Start at the first "<"
                    For i = 1 To Len(StyleString)
                        If SwitchedOn = 0 Then
                            If Mid(StyleString, i, 1) = "<" Then
                                FoundData = ""
                                SwitchedOn = 1
                            Else
                                ' InStr returns a non-zero position for either brace, so braces
                                ' only change group state and are never copied to the output.
                                If InStr("{}", Mid(StyleString, i, 1)) Then
                                    If Mid(StyleString, i, 1) = "{" Then
                                        AndCount = 0
                                        FoundAndable = True
                                        SkipEverything = False
                                    Else
                                        FoundAndable = False
                                        'Remove nulls
                                        If SkipEverything = True Then
                                            ' AndCount here is the number of characters the group
                                            ' appended since its "{", literal text and field
                                            ' values together.
                                            Export_RemoveNull(AndCount)
                                        End If

                                    End If

                                Else
                                    'Text
                                    OutString &= Mid(StyleString, i, 1)
                                    ' Literal characters inside a group count toward its length
                                    ' just as field values do.
                                    If FoundAndable = True Then
                                        AndCount += 1
                                    End If

                                End If
                            End If
                        Else
                            'IN a <TAG>
                            FoundData &= Mid(StyleString, i, 1)
                            ' FoundData collects everything after "<" up to and including ">", so
                            ' the Case labels below end in ">" and carry no "<".
                            If Mid(StyleString, i, 1) = ">" Then

                                SwitchedOn = 0

                                ' UCase makes tag names case-insensitive; a tag not listed below
                                ' matches no Case and produces no output at all.
                                UseText = UCase(FoundData)
                                Select Case UseText
                                    Case "TAG>"
                                        ' Column 1 is the tag text, trimmed; an empty tag inside a
                                        ' group marks the group for removal.
                                        If Trim(Evidence.Rows(EvidenceOn).Item(1)) = "" And FoundAndable = True Then SkipEverything = True
                                        OutString &= Trim(Evidence.Rows(EvidenceOn).Item(1))
                                        If FoundAndable = True Then
                                            AndCount += Len(Trim(Evidence.Rows(EvidenceOn).Item(1)))
                                        End If
                                    Case "SOURCE>"
                                        ' When column 3 of the source is 1, the text stored in
                                        ' column 8 is used as it stands instead of building a
                                        ' citation from the source template.
                                        If Val(Sources(3, Val(Evidence.Rows(EvidenceOn).Item(0)))) = 1 Then
                                            If Sources(8, Val(Evidence.Rows(EvidenceOn).Item(0))) = "" Then SkipEverything = True
                                            OutString &= Sources(8, Val(Evidence.Rows(EvidenceOn).Item(0)))
                                            If FoundAndable = True Then
                                                AndCount += Len(Sources(8, Val(Evidence.Rows(EvidenceOn).Item(0))))
                                            End If
                                        Else
                                            ' Appends straight to this OutString, in the place of
                                            ' the tag, and what it appends counts in AndCount.
                                            Dim Before As Integer = Len(OutString)
                                            Export_MunchSource(EvidenceOn)
                                            If FoundAndable = True Then
                                                AndCount += Len(OutString) - Before
                                            End If
                                        End If
                                    Case "BODY>"
                                        ' The body goes through the same reparse and bracket
                                        ' removal as TEXT rows, and the empty check runs after
                                        ' that processing.
                                        BodyText = RemoveBracketParse(FForm6.ReparseStyleData(Evidence.Rows(EvidenceOn).Item(2)))
                                        If BodyText = "" And FoundAndable = True Then SkipEverything = True
                                        OutString &= BodyText
                                        If FoundAndable = True Then
                                            AndCount += Len(BodyText)
                                        End If
                                    ' Columns 3 to 7 map to CATEGORY, QUALITY, PAGE, IMPACT and
                                    ' SUMMARY; each is trimmed, and an empty one inside a group
                                    ' marks the group for removal.
                                    Case "CATEGORY>"
                                        If Trim(Evidence.Rows(EvidenceOn).Item(3)) = "" And FoundAndable = True Then SkipEverything = True
                                        OutString &= Trim(Evidence.Rows(EvidenceOn).Item(3))
                                        If FoundAndable = True Then
                                            AndCount += Len(Trim(Evidence.Rows(EvidenceOn).Item(3)))
                                        End If
                                    Case "QUALITY>"
                                        If Trim(Evidence.Rows(EvidenceOn).Item(4)) = "" And FoundAndable = True Then SkipEverything = True
                                        OutString &= Trim(Evidence.Rows(EvidenceOn).Item(4))
                                        If FoundAndable = True Then
                                            AndCount += Len(Trim(Evidence.Rows(EvidenceOn).Item(4)))
                                        End If
                                    Case "PAGE>"
                                        If Trim(Evidence.Rows(EvidenceOn).Item(5)) = "" And FoundAndable = True Then SkipEverything = True
                                        OutString &= Trim(Evidence.Rows(EvidenceOn).Item(5))
                                        If FoundAndable = True Then
                                            AndCount += Len(Trim(Evidence.Rows(EvidenceOn).Item(5)))
                                        End If
                                    Case "IMPACT>"
                                        If Trim(Evidence.Rows(EvidenceOn).Item(6)) = "" And FoundAndable = True Then SkipEverything = True
                                        OutString &= Trim(Evidence.Rows(EvidenceOn).Item(6))
                                        If FoundAndable = True Then
                                            AndCount += Len(Trim(Evidence.Rows(EvidenceOn).Item(6)))
                                        End If
                                    Case "SUMMARY>"
                                        If Trim(Evidence.Rows(EvidenceOn).Item(7)) = "" And FoundAndable = True Then SkipEverything = True
                                        OutString &= Trim(Evidence.Rows(EvidenceOn).Item(7))
                                        If FoundAndable = True Then
                                            AndCount += Len(Trim(Evidence.Rows(EvidenceOn).Item(7)))
                                        End If
                                    Case "EVIDENCEID>"
                                        ' Str puts a leading space before a non-negative number
                                        ' and Trim removes it, so row index 0 prints "1"; this
                                        ' value is never empty and never marks a group.
                                        OutString &= Trim(Str(EvidenceOn + 1))
                                        If FoundAndable = True Then
                                            AndCount += Len(Trim(Str(EvidenceOn + 1)))
                                        End If

                                End Select

                            End If

                        End If
                    Next
                    ' The whole expanded template for this row is written in one call.
                    FilePut(1, OutString, , True)
                End If
            Next

            OutString = ""
            ' The last section is closed under the most recent heading name, or an empty name if
            ' no HEAD row appeared.
            Export_MunchSection(False, SectionName)
            FilePut(1, OutString)

            OutString = ""
            ' The document-end template is written last, after the final section close.
            Export_MunchHeaders(StyleString_DocEnd)
            FilePut(1, OutString)

            ' The file is closed before any converter starts, so the converter reads the complete
            ' output.
            FileClose(1)

            ' Filter 1 keeps the plain file; each plugin's filter index picks the converter at the
            ' same index in PluginExes. "All files", after the last plugin, keeps the plain file.
            If SaveFileDialog2.FilterIndex > 1 And SaveFileDialog2.FilterIndex <= UBound(PluginExes) Then
                ' The working folder is changed to LaunchDir so the relative ".\Plugins\" path
                ' resolves, then put back; Shell does not wait for the program, so it is restored
                ' straight after launch.
                CurrentDir = CurDir()
                ChDir(LaunchDir)
                ' The file name is wrapped in quotes so a path with spaces reaches the converter
                ' as one argument.
                Shell(".\Plugins\" & PluginExes(SaveFileDialog2.FilterIndex) & " """ & FileName & """", AppWinStyle.MinimizedFocus)
                ChDir(CurrentDir)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Expands StyleString_Authors for one author, reading rows 1 to 3 of column AuthorOn in
    ''' Authors, and appends the result to OutString without clearing it; the brace-group rules
    ''' match those of the export loop.
    ''' </summary>
    Sub Export_MunchAuthors(ByVal AuthorOn As Integer)

        Dim SwitchedOn As Integer
        Dim i As Integer
        Dim FoundData As String

        'Variables to do {AND} statements
        Dim AndCount As Integer

        ' Group state is local here, so every call starts outside any group regardless of the
        ' caller's state.
        Dim FoundAndable As Boolean = False
        Dim SkipEverything As Boolean = False

        FoundData = ""
        SwitchedOn = 0
        AndCount = 0

        Dim UseText As String

        'Start at the first "<"
        For i = 1 To Len(StyleString_Authors)
            ' Same walk as the export loop: "<" starts a tag, braces open and close groups, and
            ' other characters are copied out and counted.
            If SwitchedOn = 0 Then
                If Mid(StyleString_Authors, i, 1) = "<" Then
                    FoundData = ""
                    SwitchedOn = 1
                Else
                    If InStr("{}", Mid(StyleString_Authors, i, 1)) Then
                        If Mid(StyleString_Authors, i, 1) = "{" Then
                            AndCount = 0
                            FoundAndable = True
                            SkipEverything = False
                        Else
                            FoundAndable = False
                            'Remove nulls
                            If SkipEverything = True Then
                                Export_RemoveNull(AndCount)
                            End If

                        End If

                    Else
                        'Text
                        OutString &= Mid(StyleString_Authors, i, 1)
                        If FoundAndable = True Then
                            AndCount += 1
                        End If
                    End If
                End If
            Else
                'IN a <TAG>
                FoundData &= Mid(StyleString_Authors, i, 1)
                If Mid(StyleString_Authors, i, 1) = ">" Then

                    SwitchedOn = 0

                    UseText = UCase(FoundData)
                    Select Case UseText

                        ' Rows 1, 2 and 3 supply the name, credentials and credentials URL; each
                        ' is trimmed before use and before its length is counted.
                        Case "AUTHORNAME>"
                            If Trim(Authors(1, AuthorOn)) = "" And FoundAndable = True Then SkipEverything = True
                            OutString &= Trim(Authors(1, AuthorOn))
                            If FoundAndable = True Then
                                AndCount += Len(Trim(Authors(1, AuthorOn)))
                            End If
                        Case "CREDENTIALS>"
                            If Trim(Authors(2, AuthorOn)) = "" And FoundAndable = True Then SkipEverything = True
                            OutString &= Trim(Authors(2, AuthorOn))
                            If FoundAndable = True Then
                                AndCount += Len(Trim(Authors(2, AuthorOn)))
                            End If
                        Case "CREDURL>"
                            If Trim(Authors(3, AuthorOn)) = "" And FoundAndable = True Then SkipEverything = True
                            OutString &= Trim(Authors(3, AuthorOn))
                            If FoundAndable = True Then
                                AndCount += Len(Trim(Authors(3, AuthorOn)))
                            End If

                    End Select

                End If

            End If
        Next
    End Sub

    'This is for formating if it is a cited source.
    Public Sub Export_MunchSource(ByVal EvidenceOn As Integer)

        ' Expands StyleString_Source for the source that evidence row EvidenceOn points to, with
        ' the index taken by Val from column 0; it only appends to OutString, which lets the
        ' caller measure how much was added.
        Dim SwitchedOn As Integer
        Dim i As Integer
        Dim FoundData As String

        'Variables to do {AND} statements
        Dim AndCount As Integer

        Dim FoundAndable As Boolean = False
        Dim SkipEverything As Boolean = False

        FoundData = ""
        SwitchedOn = 0
        AndCount = 0

        Dim UseText As String

        'Start at the first "<"
        For i = 1 To Len(StyleString_Source)
            ' Same walk as the export loop, with group state kept local to this call.
            If SwitchedOn = 0 Then
                If Mid(StyleString_Source, i, 1) = "<" Then
                    FoundData = ""
                    SwitchedOn = 1
                Else
                    If InStr("{}", Mid(StyleString_Source, i, 1)) Then
                        If Mid(StyleString_Source, i, 1) = "{" Then
                            AndCount = 0
                            FoundAndable = True
                            SkipEverything = False
                        Else
                            FoundAndable = False
                            'Remove nulls
                            If SkipEverything = True Then
                                Export_RemoveNull(AndCount)
                            End If

                        End If

                    Else
                        'Text
                        OutString &= Mid(StyleString_Source, i, 1)
                        If FoundAndable = True Then
                            AndCount += 1
                        End If

                    End If
                End If
            Else
                'IN a <TAG>
                FoundData &= Mid(StyleString_Source, i, 1)
                If Mid(StyleString_Source, i, 1) = ">" Then

                    SwitchedOn = 0

                    UseText = UCase(FoundData)
                    Select Case UseText
                        Case "URL>"
                            ' Source columns read here are 1 URL, 2 article name, 4 date, 5
                            ' organization, 6 publication and 7 volume, each trimmed before use.
                            If Trim(Sources(1, Val(Evidence.Rows(EvidenceOn).Item(0)))) = "" And FoundAndable = True Then SkipEverything = True
                            OutString &= Trim(Sources(1, Val(Evidence.Rows(EvidenceOn).Item(0))))
                            If FoundAndable = True Then
                                AndCount += Len(Trim(Sources(1, Val(Evidence.Rows(EvidenceOn).Item(0)))))
                            End If
                        Case "ARTICLENAME>"
                            If Trim(Sources(2, Val(Evidence.Rows(EvidenceOn).Item(0)))) = "" And FoundAndable = True Then SkipEverything = True
                            OutString &= Trim(Sources(2, Val(Evidence.Rows(EvidenceOn).Item(0))))
                            If FoundAndable = True Then
                                AndCount += Len(Trim(Sources(2, Val(Evidence.Rows(EvidenceOn).Item(0)))))
                            End If
                        Case "DATE>"
                            ' The date is trimmed and passed through ParseDate; the group is
                            ' dropped when ParseDate returns an empty string, whatever column 4
                            ' held.
                            Dim SourceDate As String = ParseDate(Trim(Sources(4, Val(Evidence.Rows(EvidenceOn).Item(0)))))
                            If SourceDate = "" And FoundAndable = True Then SkipEverything = True
                            OutString &= SourceDate
                            If FoundAndable = True Then
                                AndCount += Len(SourceDate)
                            End If

                        Case "ORGANIZATION>"
                            If Trim(Sources(5, Val(Evidence.Rows(EvidenceOn).Item(0)))) = "" And FoundAndable = True Then SkipEverything = True
                            OutString &= Trim(Sources(5, Val(Evidence.Rows(EvidenceOn).Item(0))))
                            If FoundAndable = True Then
                                AndCount += Len(Trim(Sources(5, Val(Evidence.Rows(EvidenceOn).Item(0)))))
                            End If

                        Case "PUBLICATION>"
                            If Trim(Sources(6, Val(Evidence.Rows(EvidenceOn).Item(0)))) = "" And FoundAndable = True Then SkipEverything = True
                            OutString &= Trim(Sources(6, Val(Evidence.Rows(EvidenceOn).Item(0))))
                            If FoundAndable = True Then
                                AndCount += Len(Trim(Sources(6, Val(Evidence.Rows(EvidenceOn).Item(0)))))
                            End If
                        Case "VOLUME>"
                            If Trim(Sources(7, Val(Evidence.Rows(EvidenceOn).Item(0)))) = "" And FoundAndable = True Then SkipEverything = True
                            OutString &= Trim(Sources(7, Val(Evidence.Rows(EvidenceOn).Item(0))))
                            If FoundAndable = True Then
                                AndCount += Len(Trim(Sources(7, Val(Evidence.Rows(EvidenceOn).Item(0)))))
                            End If
                        Case "AUTHORS>"
                            ' Column 9 of the source is handed over as it stands, and what it adds
                            ' counts in AndCount.
                            Dim Before As Integer = Len(OutString)
                            Export_FormatAuthors(Sources(9, Val(Evidence.Rows(EvidenceOn).Item(0))))
                            If FoundAndable = True Then
                                AndCount += Len(OutString) - Before
                            End If

                    End Select

                End If

            End If
        Next

    End Sub


    'This will parse out Sections and subsections, starting with the top one
    Public Sub Export_MunchSection(ByVal StartEnd As Boolean, ByVal SectionName As String)

        ' Expands the section-start template when StartEnd is True and the section-end template
        ' otherwise, putting SectionName in place of <NAME> and its uppercase form in place of
        ' <UNAME>; output is appended to OutString.
        Dim SwitchedOn As Integer
        Dim i As Integer
        Dim FoundData As String

        'Variables to do {AND} statements
        Dim AndCount As Integer
        Dim StyleString_Section As String = ""
        Dim FoundAndable As Boolean = False
        Dim SkipEverything As Boolean = False

        FoundData = ""
        SwitchedOn = 0
        AndCount = 0

        'Which Style String?
        If StartEnd = True Then
            ' Only the template choice depends on StartEnd; both templates are walked by the same
            ' loop below.
            StyleString_Section = StyleString_SectionStart
        Else
            StyleString_Section = StyleString_SectionEnd
        End If


        'Start at the first "<"
        For i = 1 To Len(StyleString_Section)
            If SwitchedOn = 0 Then
                If Mid(StyleString_Section, i, 1) = "<" Then
                    FoundData = ""
                    SwitchedOn = 1
                Else
                    If InStr("{}", Mid(StyleString_Section, i, 1)) Then
                        If Mid(StyleString_Section, i, 1) = "{" Then
                            AndCount = 0
                            FoundAndable = True
                            SkipEverything = False
                        Else
                            FoundAndable = False
                            'Remove nulls
                            If SkipEverything = True Then
                                Export_RemoveNull(AndCount)
                            End If

                        End If

                    Else
                        'Text
                        OutString &= Mid(StyleString_Section, i, 1)
                        If FoundAndable = True Then
                            AndCount += 1
                        End If

                    End If
                End If
            Else
                'IN a <TAG>
                FoundData &= Mid(StyleString_Section, i, 1)
                If Mid(StyleString_Section, i, 1) = ">" Then

                    SwitchedOn = 0

                    ' UCase is applied inline here, so tag matching is case-insensitive as in the
                    ' other walks.
                    Select Case UCase(FoundData)
                        Case "NAME>"
                            ' An empty SectionName inside a group marks it for removal, which is
                            ' what happens on the first section opening.
                            If SectionName = "" And FoundAndable = True Then SkipEverything = True
                            OutString &= SectionName
                            If FoundAndable = True Then
                                AndCount += Len(SectionName)
                            End If
                        Case "UNAME>"
                            If SectionName = "" And FoundAndable = True Then SkipEverything = True
                            ' UCase keeps the string the same length, so AndCount matches what
                            ' NAME would have added.
                            OutString &= UCase(SectionName)
                            If FoundAndable = True Then
                                AndCount += Len(UCase(SectionName))
                            End If

                    End Select

                End If

            End If
        Next

    End Sub

#End Region

End Class
