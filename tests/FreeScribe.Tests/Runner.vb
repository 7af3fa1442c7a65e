''' <summary>
''' Starts the program as Module1.Main does, from a work folder holding copies of FreeScribe.ini,
''' Styles and Plugins, and runs every Fact on the main window's thread once the window is shown;
''' started with "exit", it adds a card and leaves through File→Exit instead, saving it under
''' the name that follows "exit" if there is one.
''' </summary>
Module Runner
    Public WorkDir As String = Path.Combine(Path.GetTempPath(), "FreeScribe.Tests." & Process.GetCurrentProcess().Id)

    Sub Main(ByVal Args() As String)
        Dim Built As String = AppDomain.CurrentDomain.BaseDirectory
        Directory.CreateDirectory(WorkDir)
        File.Copy(Path.Combine(Built, "FreeScribe.ini"), Path.Combine(WorkDir, "FreeScribe.ini"))
        For Each Folder In {"Styles", "Plugins"}
            Directory.CreateDirectory(Path.Combine(WorkDir, Folder))
            For Each Name In Directory.GetFiles(Path.Combine(Built, Folder))
                File.Copy(Name, Path.Combine(WorkDir, Folder, Path.GetFileName(Name)))
            Next
        Next
        ChDir(WorkDir)
        If Args.Contains("exit") Then
            AddHandler FForm3.Shown, Sub() FForm3.BeginInvoke(New MethodInvoker(Sub() AddCardAndExit(Args.Skip(1).FirstOrDefault())))
        Else
            AddHandler FForm3.Shown, AddressOf RunAll
        End If
        Module1.Main()
    End Sub

    ''' <summary>
    ''' Adds a card and chooses File→Exit, answering No, or Yes and then the name to save under
    ''' when one is given; prints what was asked.
    ''' </summary>
    Private Sub AddCardAndExit(ByVal SaveAs As String)
        AddCard(0, "", "Unsaved")
        If SaveAs Is Nothing Then
            Console.WriteLine(Answer(Sub() FForm3.MenuItem2.PerformClick(), "No"))
        Else
            Answer(Sub() Console.WriteLine(Answer(Sub() FForm3.MenuItem2.PerformClick(), "Yes")), "Save", SaveAs)
        End If
    End Sub

    Private Sub RunAll(ByVal sender As Object, ByVal e As EventArgs)
        Dim Passed, Failed As Integer
        For Each Suite In GetType(Runner).Assembly.GetTypes().Where(Function(t) t.IsPublic)
            For Each Test In Suite.GetMethods().Where(Function(m) m.GetCustomAttributes(GetType(FactAttribute), False).Any())
                FOptions.Standards_Tag.Checked = False
                FOptions.Standards_Source_Name.Checked = False
                FOptions.Standards_Flag.Checked = False
                FileModified = False
                FForm3.MenuItem5.PerformClick()
                Try
                    Test.Invoke(Activator.CreateInstance(Suite), Nothing)
                    Passed += 1
                    Console.WriteLine("PASS " & Suite.Name & "." & Test.Name)
                Catch ex As TargetInvocationException
                    Failed += 1
                    Console.WriteLine("FAIL " & Suite.Name & "." & Test.Name & ": " & ex.InnerException.ToString())
                End Try
            Next
        Next
        Console.WriteLine(Passed & " passed, " & Failed & " failed")
        Environment.Exit(If(Failed = 0, 0, 1))
    End Sub

    ''' <summary>
    ''' Runs the action and answers the modal dialog that it opens as a user would: types into a
    ''' file dialog's name box (choosing its filter) or an input box, then presses the button
    ''' with the given text; a dialog without that button is left to an enclosing Answer. Returns
    ''' the dialog's caption and message.
    ''' </summary>
    Function Answer(ByVal Action As Action, ByVal Button As String, Optional ByVal Typed As String = Nothing, Optional ByVal Filter As Integer = 1) As String
        Dim Seen As String = ""
        Dim Ticker As New Timer With {.Interval = 50}
        AddHandler Ticker.Tick, Sub()
                                    Dim Dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso f IsNot FForm3 AndAlso f.Controls.OfType(Of Button)().Any(Function(b) b.Text.Replace("&", "") = Button))
                                    If Dialog Is Nothing Then Exit Sub
                                    Ticker.Stop()
                                    Seen = Dialog.Text & ": " & Dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(Dialog)
                                    Dim Boxes = Dialog.Controls.OfType(Of ComboBox)().ToList()
                                    If Typed IsNot Nothing AndAlso Boxes.Count > 1 Then
                                        Boxes(0).SelectedIndex = Filter - 1
                                        Boxes(1).Text = Typed
                                    ElseIf Typed IsNot Nothing Then
                                        Dialog.Controls.OfType(Of TextBox)().First().Text = Typed
                                    End If
                                    Dialog.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = Button).PerformClick()
                                End Sub
        Ticker.Start()
        Action()
        Ticker.Stop()
        Return Seen
    End Function

    ''' <summary>Presses a tool bar button of the main window.</summary>
    Sub ClickTool(ByVal Index As Integer)
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FForm3.ToolBar1, {New ToolBarButtonClickEventArgs(FForm3.ToolBar1.Buttons(Index))})
    End Sub

    ''' <summary>
    ''' Opens the editor with Add and, through New source, enters a source with a title, a date and
    ''' new checked authors, leaving the editor open with that source selected.
    ''' </summary>
    Sub NewSource(ByVal Title As String, ByVal SourceDate As String, ByVal ParamArray Names() As String)
        ClickTool(0)
        FForm1.Button3.PerformClick()
        FForm2.TextBox2.Text = Title
        FForm2.TextBox4.Text = SourceDate
        For Each Name In Names
            FForm2.TextBox9.Text = Name
            FForm2.Button1.PerformClick()
            FForm2.CheckedListBox1.SetItemChecked(FForm2.CheckedListBox1.FindStringExact(Name & Space(64) & UBound(Authors, 2)), True)
        Next
        FForm2.Button4.PerformClick()
    End Sub

    ''' <summary>Adds a card through the editor; Source is the index in its source list.</summary>
    Sub AddCard(ByVal Source As Integer, ByVal Tag As String, ByVal Text As String)
        ClickTool(0)
        FForm1.ComboBox1.SelectedIndex = Source
        FForm1.TextBox1.Text = Tag
        FForm1.RichTextBox1.Text = Text
        FForm1.Button1.PerformClick()
        Application.DoEvents()
    End Sub

    Function SavedBrief(ByVal Name As String) As String
        Dim FileName As String = Path.Combine(WorkDir, Name)
        Answer(Sub() FForm3.MenuItem7.PerformClick(), "Save", FileName)
        Return FileName
    End Function

    Function OpenBrief(ByVal FileName As String) As String
        FForm3.OpenFileDialog1.FileName = FileName
        Return Answer(Sub() FForm3.LoadFile(), "OK")
    End Function
End Module
