''' <summary>One test a job, run in declaration order on the started program.</summary>
Public Class JobTests

    ''' <summary>
    ''' Checks the state start-up leaves behind: the Plain style and its style string, the default
    ''' date format, the export filter built from styles and plugins, and the preference defaults.
    ''' </summary>
    <Fact> Public Sub StartScansStylesPluginsAndPreferences()
        Assert.Equal("Plain", FOptions.StyleList.SelectedItem)
        Assert.StartsWith(Chr(27) & "FB<TAG>", StyleString)
        Assert.Equal("MMMM d, yyyy", DateStyle)
        Assert.Equal("FreeScribe export file (*.fsx)|*.fsx|Plain text (*.txt)|*.txt|All files (*.*)|*.*", FForm3.SaveFileDialog2.Filter)
        Assert.Equal("fsx2txt.sh", PluginExes(FForm3.SaveFileDialog2.FilterIndex))
        Assert.Equal("(unset)", FOptions.HomeFolder.Text)
        Assert.True(FOptions.Autosave.Checked)
        Assert.Equal("1930", FOptions.BaseYear.Text)
        Assert.Equal("MDY ", DateParsePref)
        Assert.Equal("Untitled - FreeScribe", FForm3.Text)
    End Sub

    <Fact> Public Sub AddsCardRawTextAndSectionHeader()
        ' The card saved next takes the newly entered source, which is source 1, so column 0 holds
        ' "1".
        NewSource("Nuclear Winter Revisited", "3/15/2004", "Alan Robock", "Owen Toon")
        FForm1.TextBox1.Text = "Nuclear war causes famine"
        FForm1.RichTextBox1.Text = "Smoke would cut harvests."
        FForm1.Button1.PerformClick()
        AddCard(0, "", "Read this first.")
        AddCard(1, "", "Economy")
        Assert.False(FForm1.Visible)
        Assert.True(FForm3.DataGrid1.Enabled)
        ' The grid's binding manager sees the same three rows as the table.
        Assert.Equal(3, FForm3.DataGrid1.BindingContext(Evidence).Count)
        ' ComboBox4 already holds "3 - Good" when the card is saved, while category, page, impact
        ' and summary stay empty.
        Assert.Equal({"1", "Nuclear war causes famine", "Smoke would cut harvests.", "", "3 - Good", "", "", ""}, Evidence.Rows(0).ItemArray)
        ' Row 9 keeps each author number as Str writes it, with a leading space, each ended by
        ' Chr(1): " 1" and " 2".
        Assert.Equal(" 1" & Chr(1) & " 2" & Chr(1), Sources(9, 1))
        Assert.Equal("TEXT", Evidence.Rows(1).Item(0))
        Assert.Equal("HEAD", Evidence.Rows(2).Item(0))
        Assert.True(FileModified)
    End Sub

    <Fact> Public Sub EditsCardAndPicksNewImpact()
        ' AddCard's first argument is the source-list index, so 0 makes a raw text card.
        AddCard(0, "old", "text")
        FForm3.DataGrid1.CurrentRowIndex = 0
        ' ClickTool(1) opens the current card with its values loaded, while ClickTool(0) opens a
        ' blank new card.
        ClickTool(1)
        Assert.Equal("old", FForm1.TextBox1.Text)
        FForm1.TextBox1.Text = "new"
        FForm1.ComboBox3.Text = "Food"
        ' Choosing index 0 raises the new-impact prompt, and the reply "Extinction" becomes a new
        ' item that is stored in column 6.
        Answer(Sub() FForm1.ComboBox2.SelectedIndex = 0, "OK", "Extinction")
        FForm1.Button1.PerformClick()
        Assert.Equal(1, Evidence.Rows.Count)
        Assert.Equal("new", Evidence.Rows(0).Item(1))
        Assert.Equal("Extinction", Evidence.Rows(0).Item(6))
        ClickTool(0)
        ' A new card starts with an empty category, not the one just typed for the edited card.
        Assert.Equal("", FForm1.ComboBox3.Text)
        ' No source is chosen, so this card is stored with "0" in column 0.
        FForm1.RichTextBox1.Text = "no source"
        FForm1.Button1.PerformClick()
        Dim Stored = Evidence.Rows(1).ItemArray
        ' Opening row 0 and cancelling leaves its values in the form. Reopening row 1 must still
        ' reset source and impact to -1 instead of keeping them.
        FForm3.DataGrid1.CurrentRowIndex = 0
        ClickTool(1)
        FForm1.Button2.PerformClick()
        FForm3.DataGrid1.CurrentRowIndex = 1
        ClickTool(1)
        Assert.Equal(-1, FForm1.ComboBox1.SelectedIndex)
        Assert.Equal(-1, FForm1.ComboBox2.SelectedIndex)
        FForm1.Button1.PerformClick()
        ' Saving the no-source card unchanged writes back exactly what was stored: "0" stays "0"
        ' and the empty impact stays empty.
        Assert.Equal(Stored, Evidence.Rows(1).ItemArray)
    End Sub

    <Fact> Public Sub DeletesAndCutsCards()
        ' On an empty brief, edit, delete and cut do nothing and leave the card form hidden. This
        ' relies on the grid reporting -1 as its current row when the list is empty.
        ClickTool(1)
        ClickTool(2)
        FForm3.MenuItem13.PerformClick()
        Assert.False(FForm1.Visible)
        AddCard(0, "a", "one")
        AddCard(0, "b", "two")
        AddCard(0, "c", "three")
        AddCard(0, "d", "four")
        FForm3.DataGrid1.CurrentRowIndex = 3
        ' Deleting asks first: Yes removes row 3, "d", and No keeps row 1.
        Answer(Sub() ClickTool(2), "Yes")
        FForm3.DataGrid1.CurrentRowIndex = 1
        Answer(Sub() ClickTool(2), "No")
        Assert.Equal(3, Evidence.Rows.Count)
        ' The question names the card's tag in quotes, so the third delete asks about "b" and
        ' removes it, leaving "a" and "c".
        Assert.Contains("""b""?", Answer(Sub() ClickTool(2), "Yes"))
        Assert.Equal({"a", "c"}, Evidence.Rows.Cast(Of Data.DataRow)().Select(Function(r) r.Item(1)))
        AddCard(0, "e", "five")
        ' With rows 0 and 2, "a" and "e", both selected, one delete removes both and leaves "c"
        ' first.
        FForm3.DataGrid1.Select(0)
        FForm3.DataGrid1.Select(2)
        Answer(Sub() ClickTool(2), "Yes")
        Assert.Equal("c", Evidence.Rows(0).Item(1))
        FForm3.DataGrid1.CurrentRowIndex = 0
        ' Cutting the last card empties the table and keeps the card in Clipboard_Ev, read here as
        ' column 2 of row 0.
        FForm3.MenuItem13.PerformClick()
        Assert.Equal(0, Evidence.Rows.Count)
        Assert.Equal("three", Clipboard_Ev(2, 0))
    End Sub

    <Fact> Public Sub MovesCardUpAndDown()
        AddCard(0, "a", "one")
        AddCard(0, "b", "two")
        FForm3.DataGrid1.CurrentRowIndex = 1
        ' ClickTool(4) moves the current card up and the current row follows it. At the top it
        ' does nothing, and ClickTool(5) moves the card back down.
        ClickTool(4)
        Assert.Equal("b", Evidence.Rows(0).Item(1))
        Assert.Equal(0, FForm3.DataGrid1.CurrentRowIndex)
        ClickTool(4)
        Assert.Equal("b", Evidence.Rows(0).Item(1))
        ClickTool(5)
        Assert.Equal("a", Evidence.Rows(0).Item(1))
        Assert.Equal(1, FForm3.DataGrid1.CurrentRowIndex)
    End Sub

    <Fact> Public Sub EntersAndEditsSourceUnderStandards()
        ' With the source-name standard on, saving a source without a title is refused with a
        ' message naming "Article Title", and FForm2 stays open.
        FOptions.Standards_Source_Name.Checked = True
        ClickTool(0)
        FForm1.Button3.PerformClick()
        Assert.Contains("Article Title", Answer(Sub() FForm2.Button4.PerformClick(), "OK"))
        Assert.True(FForm2.Visible)
        FForm2.TextBox2.Text = "First title"
        FForm2.Button4.PerformClick()
        Assert.True(FForm1.Visible)
        ' After the save, the card form returns with the new source at index 2, the first entry
        ' after the two fixed ones.
        Assert.Equal(2, FForm1.ComboBox1.SelectedIndex)
        ' Editing through Button4 must replace the source in place, so there is still one source,
        ' column 1 of Sources holds the new title, and its list entry starts with it.
        FForm1.Button4.PerformClick()
        Assert.Equal("First title", FForm2.TextBox2.Text)
        FForm2.TextBox2.Text = "Second title"
        FForm2.Button4.PerformClick()
        FForm1.Button2.PerformClick()
        Assert.Equal(1, UBound(Sources, 2))
        Assert.Equal("Second title", Sources(2, 1))
        Assert.StartsWith("Second title, , ", FForm1.ComboBox1.Items(2))
    End Sub

    <Fact> Public Sub AddsSavesAndRemovesAuthor()
        ' The author list is managed here with FForm2 shown directly rather than from a source.
        SourceIndependentTrue = True
        FForm2.Show()
        For Each Name In {"Alan Robock", "Brian Toon"}
            FForm2.TextBox9.Text = Name
            FForm2.Button1.PerformClick()
        Next
        ' Author 1 is selected, checked and then renamed with a title through Button3. As "Zed
        ' Robock" it now follows "Brian Toon", so it and its check sit at index 1, while Authors
        ' still holds it as number 1 with its title in row 2.
        FForm2.CheckedListBox1.SelectedIndex = 0
        FForm2.CheckedListBox1.SetItemChecked(0, True)
        FForm2.TextBox9.Text = "Zed Robock"
        FForm2.TextBox10.Text = "Professor"
        FForm2.Button3.PerformClick()
        Assert.Equal("Professor", Authors(2, 1))
        Assert.StartsWith("Zed Robock", FForm2.CheckedListBox1.SelectedItem)
        Assert.Equal({1}, FForm2.CheckedListBox1.CheckedIndices.Cast(Of Integer)())
        ' Button2 removes the selected author, leaving one list item and an empty name in column 1
        ' of Authors.
        FForm2.Button2.PerformClick()
        FForm2.Hide()
        Assert.Equal(1, FForm2.CheckedListBox1.Items.Count)
        Assert.Equal("", Authors(1, 1))
    End Sub

    <Fact> Public Sub NewBriefAsksBeforeDroppingChanges()
        ' A source with no authors and a card on it at index 2 leave the brief modified, so New
        ' must ask before clearing.
        NewSource("Title", "")
        FForm1.Button2.PerformClick()
        AddCard(2, "a", "one")
        ' No keeps everything. Yes clears the cards and sources, cuts the source list back to its
        ' two fixed entries and resets the title.
        Answer(Sub() FForm3.MenuItem5.PerformClick(), "No")
        Assert.Equal(1, Evidence.Rows.Count)
        Answer(Sub() FForm3.MenuItem5.PerformClick(), "Yes")
        Assert.Equal(0, Evidence.Rows.Count)
        ' Sources are numbered from 1, so a UBound of 0 means none remain.
        Assert.Equal(0, UBound(Sources, 2))
        Assert.Equal({"--- Raw Text Block ---", "--- Section Header ---"}, FForm1.ComboBox1.Items.Cast(Of String)())
        Assert.Equal("Untitled - FreeScribe", FForm3.Text)
    End Sub

    ''' <summary>
    ''' Enters a card with a source and an author, saves it with Save As, starts a new brief and
    ''' opens the saved one again; returns the saved file's text.
    ''' </summary>
    Private Function Reopened(ByVal Name As String, ByVal SourceDate As String, ByVal Text As String) As String
        ' The window title drops the extension after Save As, and must do so again after New and
        ' reopening.
        NewSource("Nuclear Winter", SourceDate, "Alan Robock")
        FForm1.TextBox1.Text = "famine"
        FForm1.RichTextBox1.Text = Text
        Answer(Sub() FForm1.ComboBox2.SelectedIndex = 0, "OK", "Extinction")
        FForm1.Button1.PerformClick()
        Dim Brief = SavedBrief(Name)
        Assert.Equal(Path.GetFileNameWithoutExtension(Name) & " - FreeScribe", FForm3.Text)
        ' The brief is unmodified after saving, so New clears it without a prompt here.
        FForm3.MenuItem5.PerformClick()
        OpenBrief(Brief)
        Assert.Equal(Path.GetFileNameWithoutExtension(Name) & " - FreeScribe", FForm3.Text)
        Assert.Equal("Alan Robock", Authors(1, 1))
        ' The saved text lets callers check how fields were written to disk.
        Return File.ReadAllText(Brief)
    End Function

    <Fact> Public Sub SavesAndOpensBrfAndRefusesOtherFiles()
        ' A .brf round trip keeps all eight columns, the source title and its list entry.
        Reopened("Aff.brf", "2004", "Smoke cuts harvests.")
        Assert.Equal({"1", "famine", "Smoke cuts harvests.", "", "3 - Good", "", "Extinction", ""}, Evidence.Rows(0).ItemArray)
        Assert.Equal("Nuclear Winter", Sources(2, 1))
        Assert.StartsWith("Nuclear Winter, , ", FForm1.ComboBox1.Items(2))
        ' A file with the .brf extension but other contents is refused with a message, and Save
        ' afterwards must leave it untouched.
        File.WriteAllText(Path.Combine(WorkDir, "notes.brf"), "Not a brief")
        Assert.Contains("not a valid FreeScribe brief", OpenBrief(Path.Combine(WorkDir, "notes.brf")))
        ' Save still goes to the brief that is open, not to the refused file.
        FForm3.MenuItem6.PerformClick()
        Assert.Equal("Not a brief", File.ReadAllText(Path.Combine(WorkDir, "notes.brf")))
    End Sub

    <Fact> Public Sub SavesAndOpensXBrief()
        ' In an .xBrief the evidence is form-encoded: "Smoke, soot & ash." is saved as
        ' "Smoke%2C+soot+%26+ash." and read back as typed.
        Assert.Contains("<EVIDENCE>Smoke%2C+soot+%26+ash.</EVIDENCE>", Reopened("Neg.xBrief", "March 15, 2004", "Smoke, soot & ash."))
        Assert.Equal("Smoke, soot & ash.", Evidence.Rows(0).Item(2))
        Assert.Equal("March 15, 2004", Sources(4, 1))
        ' After reopening, the impact list holds only the placeholder and the impact read back.
        Assert.Equal({"(new impact)", "Extinction"}, FForm1.ComboBox2.Items.Cast(Of String)())
        ' Opened after a .brf, the card has nothing in the fields an .xBrief does not hold, and
        ' "&" and angle brackets in the title, tag and category come back as they were.
        Dim XBrief = Path.Combine(WorkDir, "Neg.xBrief")
        Sources(2, 1) = "Cats & Dogs <Inc>"
        Evidence.Rows(0).Item(1) = "Cats <and> dogs & more"
        Evidence.Rows(0).Item(3) = "Pets & Co"
        Evidence.Rows(0).Item(4) = "1 - Poor"
        FForm3.MenuItem6.PerformClick()
        ' The tag, unlike the evidence, is XML-escaped, with "<", ">" and "&" written as "&lt;",
        ' "&gt;" and "&amp;".
        Assert.Contains("<TAG>Cats &lt;and&gt; dogs &amp; more</TAG>", File.ReadAllText(XBrief))
        ' The .brf opened first holds "1 - Poor" in column 4. The .xBrief opened after it leaves
        ' columns 4, 5 and 7 empty.
        OpenBrief(SavedBrief("Neg.brf"))
        OpenBrief(XBrief)
        Assert.Equal({"1", "Cats <and> dogs & more", "Smoke, soot & ash.", "Pets & Co", "", "", "Extinction", ""}, Evidence.Rows(0).ItemArray)
        Assert.Equal("Cats & Dogs <Inc>", Sources(2, 1))
        ' The source list entry is the title followed by at least 128 spaces.
        Assert.StartsWith("Cats & Dogs <Inc>" & Space(128), FForm1.ComboBox1.Items(2))
        ' A card with an empty source ID opens with the first source.
        File.WriteAllText(XBrief, File.ReadAllText(XBrief).Replace("<SOURCE_ID>0</SOURCE_ID>", "<SOURCE_ID />"))
        OpenBrief(XBrief)
        Assert.Equal("1", Evidence.Rows(0).Item(0))
    End Sub

    <Fact> Public Sub BriefTreeListsAndOpensBriefs()
        ' The card is saved under Home/Old, and New then clears it, so only the tree can bring it
        ' back.
        AddCard(0, "", "In the tree.")
        Dim Home = Path.Combine(WorkDir, "Home")
        Directory.CreateDirectory(Path.Combine(Home, "Old"))
        SavedBrief(Path.Combine("Home", "Old", "Tree.brf"))
        FForm3.MenuItem5.PerformClick()
        FOptions.HomeFolder.Text = Home
        Try
            FForm3.PopulateBriefTree()
            ' The brief's node sits two levels below the top node, under the folder nodes.
            Dim Leaf = FForm3.TreeView1.Nodes(0).Nodes(0).Nodes(0)
            Assert.Equal("Tree.brf", Leaf.Text)
            FForm3.TreeView1.SelectedNode = Leaf
            ' OnDoubleClick is protected on Control, so reflection raises the double-click that
            ' opens the selected brief.
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FForm3.TreeView1, {EventArgs.Empty})
            Assert.Equal("In the tree.", Evidence.Rows(0).Item(2))
        Finally
            ' Restores the "(unset)" value that start-up gave, even when an assertion above fails.
            FOptions.HomeFolder.Text = "(unset)"
        End Try
    End Sub

    ''' <summary>
    ''' Builds a header and a card on a two-author source, then exports through MenuItem21,
    ''' answering the save dialog with the file name and filter index.
    ''' </summary>
    Private Function Exported(ByVal Name As String, ByVal Filter As Integer) As String
        NewSource("Nuclear Winter", "3/15/2004", "Alan Robock", "Owen Toon")
        FForm1.Button2.PerformClick()
        AddCard(1, "", "Economy")
        AddCard(2, "Famine", "Smoke cuts <b>harvests</b>.")
        Dim FileName = Path.Combine(WorkDir, Name)
        Answer(Sub() FForm3.MenuItem21.PerformClick(), "Save", FileName, Filter)
        Return FileName
    End Function

    <Fact> Public Sub ExportsThroughStyle()
        Dim Text = File.ReadAllText(Exported("Aff.fsx", 1))
        ' The header is written in capitals within its codes, the <b> in the evidence turns into
        ' the same codes as the bold tag, and 3/15/2004 is written as March 15, 2004.
        Assert.Equal(vbCrLf & Chr(27) & "FB" & Chr(28) & "FB" & vbCrLf & vbCrLf & Chr(27) & "FUECONOMY" & Chr(28) & "FU" & vbCrLf & vbCrLf & Chr(27) & "FBFamine" & Chr(28) & "FB" & vbCrLf &
                     "Alan Robock and Owen Toon, ""Nuclear Winter"", March 15, 2004" & vbCrLf & "Smoke cuts " & Chr(27) & "FBharvests" & Chr(28) & "FB." & vbCrLf & vbCrLf, Text)
    End Sub

    <Fact> Public Sub ExportsThroughPlugin()
        Dim Converted = Exported("Plugged.txt", 2)
        ' Filter 2 runs a plugin. The .fsx is written beside the target first, and the converted
        ' file may appear later, so the test polls up to 100 times at 50 ms, about five seconds.
        Assert.True(File.Exists(Path.Combine(WorkDir, "Plugged.fsx")))
        For Wait = 1 To 100
            If File.Exists(Converted) AndAlso New FileInfo(Converted).Length > 0 Then Exit For
            Threading.Thread.Sleep(50)
        Next
        ' The plugin's output keeps the text and line breaks but none of the style codes.
        Assert.Equal(vbCrLf & vbCrLf & vbCrLf & "ECONOMY" & vbCrLf & vbCrLf & "Famine" & vbCrLf & "Alan Robock and Owen Toon, ""Nuclear Winter"", March 15, 2004" & vbCrLf & "Smoke cuts harvests." & vbCrLf & vbCrLf, File.ReadAllText(Converted))
        ' Filter 3, all files, still writes the .fsx beside the chosen name.
        Exported("Any.doc", 3)
        Assert.True(File.Exists(Path.Combine(WorkDir, "Any.fsx")))
    End Sub

    <Fact> Public Sub PastesCardWithSourceAuthorsAndImpact()
        ' Nine authors first, so the copied ones are numbered 10 and 11 and get 1 and 2.
        NewSource("Other", "", "A", "B", "C", "D", "E", "F", "G", "H", "I")
        FForm1.Button2.PerformClick()
        NewSource("Nuclear Winter", "2004", "Alan Robock", "Owen Toon")
        Answer(Sub() FForm1.ComboBox2.SelectedIndex = 0, "OK", "Extinction")
        FForm1.RichTextBox1.Text = "Smoke cuts harvests."
        FForm1.Button1.PerformClick()
        ClickTool(0)
        FForm1.RichTextBox1.Text = "No source"
        FForm1.Button1.PerformClick()
        ' Both cards are copied with MenuItem14. Copying again on the emptied brief must not clear
        ' what was copied.
        FForm3.DataGrid1.CurrentRowIndex = 0
        FForm3.DataGrid1.Select(0)
        FForm3.DataGrid1.Select(1)
        FForm3.MenuItem14.PerformClick()
        Answer(Sub() FForm3.MenuItem5.PerformClick(), "Yes")
        FForm3.MenuItem14.PerformClick()
        AddCard(0, "", "Second brief")
        FForm3.DataGrid1.CurrentRowIndex = 0
        ' Resetting FileModified makes the paste alone responsible for setting it.
        FileModified = False
        ' The pasted rows go ahead of "Second brief". The copied source becomes source 1 here, and
        ' its Chr(1) list maps back to the two names, with only those two authors in FForm2.
        FForm3.MenuItem15.PerformClick()
        Assert.True(FileModified)
        Assert.Equal("Smoke cuts harvests.", Evidence.Rows(0).Item(2))
        ' The no-source card keeps "0" rather than being given the pasted source.
        Assert.Equal({"0", "", "No source"}, Evidence.Rows(1).ItemArray.Take(3))
        Assert.Equal("Second brief", Evidence.Rows(2).Item(2))
        Assert.Equal(1, UBound(Sources, 2))
        Assert.Equal("Nuclear Winter", Sources(2, Val(Evidence.Rows(0).Item(0))))
        Assert.Equal({"Alan Robock", "Owen Toon"}, Split(Sources(9, 1), Chr(1)).Where(Function(a) a <> "").Select(Function(a) Authors(1, Val(a))))
        Assert.Equal(2, FForm2.CheckedListBox1.Items.Count)
        Assert.Contains("Extinction", FForm1.ComboBox2.Items.Cast(Of String)())
    End Sub

    <Fact> Public Sub FindSelectsMatchingRowsAndWraps()
        AddCard(0, "a", "Alpha")
        AddCard(0, "b", "Famine ahead")
        AddCard(0, "c", "More FAMINE")
        ' Find starts at the row after the current one. From row 0 it finds row 1, then "More
        ' FAMINE" in row 2 regardless of case, then wraps to row 1, because (2 + 2) Mod 3 is 1.
        FForm3.DataGrid1.CurrentRowIndex = 0
        FFind.Show()
        FFind.TextBox1.Text = "famine"
        FFind.Button1.PerformClick()
        Assert.Equal(1, FForm3.DataGrid1.CurrentRowIndex)
        Assert.True(FForm3.DataGrid1.IsSelected(1))
        FFind.Button1.PerformClick()
        Assert.Equal(2, FForm3.DataGrid1.CurrentRowIndex)
        ' Each find unselects every row before selecting its match, so row 1 is no longer
        ' selected.
        Assert.False(FForm3.DataGrid1.IsSelected(1))
        FFind.Button1.PerformClick()
        Assert.Equal(1, FForm3.DataGrid1.CurrentRowIndex)
        FFind.TextBox1.Text = "drought"
        Assert.Contains("""drought"" was not found", Answer(Sub() FFind.Button1.PerformClick(), "OK"))
        FFind.Hide()
    End Sub

    ''' <summary>
    ''' Runs the program again, adds a card and chooses File→Exit, answering No; then once more,
    ''' answering Yes and naming a file, as the brief was never saved.
    ''' </summary>
    <Fact> Public Sub ExitAsksOnceAndEnds()
        Dim Saved = Path.Combine(WorkDir, "Exit.brf")
        ' Each pass starts a fresh program that adds a card and exits. The second pass also passes
        ' the file name that the save is answered with.
        For Each Args In {"exit", "exit """ & Saved & """"}
            ' The child starts from this process's executable with this assembly's path and the
            ' arguments, and its standard output is captured.
            Dim Info As New ProcessStartInfo(Process.GetCurrentProcess().MainModule.FileName, """" & GetType(Runner).Assembly.Location & """ " & Args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Dim Child = Process.Start(Info)
            ' Waits at most 30 seconds. A hung child is killed so the run does not stall, and the
            ' assertion then fails.
            Dim Ended = Child.WaitForExit(30000)
            If Not Ended Then Child.Kill()
            Assert.True(Ended)
            Assert.Equal(0, Child.ExitCode)
            ' The output must hold the prompt exactly once; a second prompt would add another
            ' line.
            Assert.Equal("Unsaved data: File modified. Do you want to save your changes?" & vbLf, Child.StandardOutput.ReadToEnd())
        Next
        Assert.True(File.Exists(Saved))
    End Sub

    <Fact> Public Sub AboutShowsVersion()
        FAbout.Show()
        ' FSStatus and FSVersion together give "Alpha 0.5" here.
        Assert.Equal("Version Alpha 0.5", FAbout.Label2.Text)
        ' Button1 only hides the form, so FAbout stays usable afterwards.
        FAbout.Button1.PerformClick()
        Assert.False(FAbout.Visible)
    End Sub

    <Fact> Public Sub StatisticsCountCardsAndWords()
        AddCard(0, "", "one two three")
        ' Line breaks separate words too, so "four" and "five" count as two, making 2 the shortest
        ' and 3 the longest.
        AddCard(0, "", "four" & vbLf & "five")
        Answer(Sub() FForm3.MenuItem24.PerformClick(), "Close")
        ' TextBox1 on Form5 is not public, so reflection reads the statistics text.
        Dim Stats As String = GetType(Form5).GetField("TextBox1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(FForm5).Text
        Assert.Contains("You have 2 pieces of evidence", Stats)
        Assert.Contains("shortest piece of evidence is 2 words, while the longest is 3 words", Stats)
    End Sub

    <Fact> Public Sub UnfinishedFeaturesSayNotQuiteDone()
        ' This menu item only shows a notice that the feature is not finished.
        Assert.Contains("isn't quite done yet", Answer(Sub() FForm3.MenuItem27.PerformClick(), "OK"))
    End Sub

    <Fact> Public Sub OptionsWritePreferencesThatLoadReads()
        ' Sets several options and saves them with Button1_Click, then changes them on screen
        ' without saving, so LoadPrefs must bring back the saved values.
        FOptions.Standards_Tag.Checked = True
        FOptions.TopYear.Value = 2049
        FOptions.DateOrder.SelectedIndex = 1
        FOptions.Evidence_AutoExpand.Checked = True
        FOptions.BG_Color2.BackColor = Drawing.Color.LightYellow
        FOptions.DefaultDateFmt.Text = "d MMM yyyy"
        StyleData(14, 0) = "0"
        FOptions.Button1_Click(Nothing, EventArgs.Empty)
        ' DateOrder index 1 becomes "DMY ", with its trailing space, as soon as the options are
        ' saved.
        Assert.Equal("DMY ", DateParsePref)
        Assert.Equal(Drawing.Color.LightYellow.ToArgb(), FForm3.DataGrid1.AlternatingBackColor.ToArgb())
        FOptions.Standards_Tag.Checked = False
        FOptions.TopYear.Value = 2029
        FOptions.DateOrder.SelectedIndex = 0
        FOptions.DefaultDateFmt.Text = ""
        LoadPrefs()
        Assert.Equal("d MMM yyyy", DateStyle)
        Assert.True(FOptions.Standards_Tag.Checked)
        Assert.Equal(2049D, FOptions.TopYear.Value)
        ' BaseYear follows TopYear: 2049 gives 1950, as 2029 gave 1930 at start, so the range
        ' covers 100 years ending at TopYear.
        Assert.Equal("1950", FOptions.BaseYear.Text)
        Assert.Equal("DMY ", DateParsePref)
        Assert.Equal("Plain", FOptions.StyleList.SelectedItem)
        ' With auto-expand saved, the card form starts expanded, with the summary box at 80.
        Assert.Equal(80, FForm1.TextBox3.Height)
        FForm1.ToggleExpand()
        Assert.Equal(20, FForm1.TextBox3.Height)
        ' Everything is set back and saved again, and the style is reactivated, so later tests
        ' start from the defaults.
        FOptions.Evidence_AutoExpand.Checked = False
        FOptions.Standards_Tag.Checked = False
        FOptions.TopYear.Value = 2029
        FOptions.DateOrder.SelectedIndex = 0
        FOptions.BG_Color2.BackColor = Drawing.Color.WhiteSmoke
        FOptions.DefaultDateFmt.Text = "MMMM d, yyyy"
        StyleData(14, 0) = "1"
        FOptions.Button1_Click(Nothing, EventArgs.Empty)
        FOptions.ActivateStyle()
    End Sub

    <Fact> Public Sub CardStandardsRefuseOrFlag()
        ' With the tag standard on, an empty tag stops the save, keeps the form open and adds no
        ' row. With Standards_Flag also on, the same card is saved after a notice.
        FOptions.Standards_Tag.Checked = True
        ClickTool(0)
        FForm1.ComboBox1.SelectedIndex = 0
        FForm1.RichTextBox1.Text = "text"
        ' Each missing item line ends with Chr(13), the vbCr that Button1_Click appends.
        Assert.Contains("    Tag" & Chr(13) & "Please correct", Answer(Sub() FForm1.Button1.PerformClick(), "OK"))
        Assert.True(FForm1.Visible)
        Assert.Equal(0, Evidence.Rows.Count)
        FOptions.Standards_Flag.Checked = True
        Assert.Contains("flagged as incomplete", Answer(Sub() FForm1.Button1.PerformClick(), "OK"))
        Assert.Equal(1, Evidence.Rows.Count)
    End Sub

    ''' <summary>
    ''' Saves a style through the style editor, then runs Main's start again: its scans and
    ''' preference load run before it reaches the main window, which is already open.
    ''' </summary>
    <Fact> Public Sub NewStyleIsWrittenAndScannedAtStart()
        ' With StyleNewTrue set, the editor saves "Report" as a new style.
        StyleNewTrue = True
        FForm6.TextBox4.Text = "Report"
        FForm6.TextBox1.Text = "<i>[TAG]</i>"
        FForm6.ScanDates.Checked = True
        FForm6.DateOutStyle.Text = "d MMM yyyy"
        FForm6.Button1Click(Nothing, EventArgs.Empty)
        ' Emptying the style list and StyleData ensures the values checked below come from Main's
        ' scan, not from the save.
        FOptions.StyleList.Items.Clear()
        ReDim StyleData(15, 0)
        ' Main throws InvalidOperationException when it reaches the main window, which is already
        ' open, so only its start-up work takes effect.
        Assert.ThrowsAny(Of InvalidOperationException)(Sub() Module1.Main())
        FSplash.Hide()
        Dim Index = FOptions.StyleList.Items.IndexOf("Report")
        ' Plain and Report are the two styles found. Report's template is stored reparsed, row 14
        ' is "1" because ScanDates was checked, row 15 holds its date format, and Plain stays
        ' selected.
        Assert.Equal(2, FOptions.StyleList.Items.Count)
        Assert.Equal(FForm6.ReparseStyleData("<i>[TAG]</i>"), StyleData(5, Index))
        Assert.Equal("1", StyleData(14, Index))
        Assert.Equal("d MMM yyyy", StyleData(15, Index))
        Assert.Equal("Plain", FOptions.StyleList.SelectedItem)
    End Sub
End Class
