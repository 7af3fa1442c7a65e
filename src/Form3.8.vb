' Pastes cards held in the clipboard arrays into the Evidence table at the current grid row. Each
' card's source and authors are merged into the project's Sources and Authors arrays, and its
' references are renumbered to point at project indices. IsSourcePresent and IsAuthorPresent
' compare clipboard entries field by field with project entries and return a project index, or 0
' when none matches. GetClipAuthorPos turns an author number stored in a source into a clipboard
' author column. The remaining handlers delete selected cards, open the search, statistics and
' help windows, and fill a tree view with the home folder's brief files, which a double-click
' loads; every change to the table sets FileModified.
Imports System.IO

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        Dim AuthorNumber As String
        Dim TempVar As Integer
        Dim Position As Integer
        Dim ClipColumn As Integer

        ' Columns are pasted from last to first, each at the same row, so they end up in clipboard
        ' order. With UBound 3, column 2 goes in at row r, then column 1 at r pushes it to r+1,
        ' then column 0 lands at r. The loop starts at UBound - 1, so the column at UBound itself
        ' is never pasted.
        For ClipColumn = UBound(Clipboard_Ev, 2) - 1 To 0 Step -1
            ' A blank row is added at the end, then rows from the end down to just below the
            ' current row each take the previous row's eight columns. Working bottom-up copies
            ' each row before it is overwritten, which leaves the current row free for the paste.
            Evidence.Rows.Add(New Object() {""})
            For TempVar = Evidence.Rows.Count - 1 To DataGrid1.CurrentRowIndex + 1 Step -1
                Evidence.Rows(TempVar).Item(0) = Evidence.Rows(TempVar - 1).Item(0)
                Evidence.Rows(TempVar).Item(1) = Evidence.Rows(TempVar - 1).Item(1)
                Evidence.Rows(TempVar).Item(2) = Evidence.Rows(TempVar - 1).Item(2)
                Evidence.Rows(TempVar).Item(3) = Evidence.Rows(TempVar - 1).Item(3)
                Evidence.Rows(TempVar).Item(4) = Evidence.Rows(TempVar - 1).Item(4)
                Evidence.Rows(TempVar).Item(5) = Evidence.Rows(TempVar - 1).Item(5)
                Evidence.Rows(TempVar).Item(6) = Evidence.Rows(TempVar - 1).Item(6)
                Evidence.Rows(TempVar).Item(7) = Evidence.Rows(TempVar - 1).Item(7)
            Next TempVar

            'Paste
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = Clipboard_Ev(0, ClipColumn)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(1) = Clipboard_Ev(1, ClipColumn)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(2) = Clipboard_Ev(2, ClipColumn)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(3) = Clipboard_Ev(3, ClipColumn)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(4) = Clipboard_Ev(4, ClipColumn)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(5) = Clipboard_Ev(5, ClipColumn)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(6) = Clipboard_Ev(6, ClipColumn)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(7) = Clipboard_Ev(7, ClipColumn)

            'Add sources
            If (Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) <> "HEAD") And (Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) <> "TEXT") And Val(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0)) > 0 Then
                ' Clipboard_Source is indexed one above the Clipboard_Ev column. Rows marked HEAD
                ' or TEXT, and cards with no source ("0"), carry no source and skip this step.
                TempVar = IsSourcePresent(ClipColumn + 1)

                ' TempVar now holds the matching project source index, or 0 when no project source
                ' matches.
                If TempVar = 0 Then 'Source not present
                    ' ReDim Preserve can only grow the last dimension, so each source is a column,
                    ' and the new source's index is the new UBound. Field 0 of the new column is
                    ' not set here.
                    ReDim Preserve Sources(UBound(Sources, 1), UBound(Sources, 2) + 1)
                    Sources(1, UBound(Sources, 2)) = Clipboard_Source(1, ClipColumn + 1)
                    Sources(2, UBound(Sources, 2)) = Clipboard_Source(2, ClipColumn + 1)
                    Sources(3, UBound(Sources, 2)) = Clipboard_Source(3, ClipColumn + 1)
                    Sources(4, UBound(Sources, 2)) = Clipboard_Source(4, ClipColumn + 1)
                    Sources(5, UBound(Sources, 2)) = Clipboard_Source(5, ClipColumn + 1)
                    Sources(6, UBound(Sources, 2)) = Clipboard_Source(6, ClipColumn + 1)
                    Sources(7, UBound(Sources, 2)) = Clipboard_Source(7, ClipColumn + 1)
                    Sources(8, UBound(Sources, 2)) = Clipboard_Source(8, ClipColumn + 1)
                    Sources(9, UBound(Sources, 2)) = Clipboard_Source(9, ClipColumn + 1)

                    'Copy authors to project authors
                    If (Trim(Sources(9, UBound(Sources, 2))) <> "") Then
                        AuthorNumber = ""
                        ' The clipboard author list is rebuilt in place. Digits are collected in
                        ' AuthorNumber until a ChrW(1) closes one number. They are read from the
                        ' clipboard copy, which the rebuild leaves alone. Shift is the rebuilt
                        ' list's length less the copy's, so Position in the copy is Position +
                        ' Shift in the rebuilt list.
                        Dim Shift As Integer = 0
                        ' Example: the clipboard list is "12", ChrW(1), "3", ChrW(1). At Position
                        ' 3, "12" is replaced, say by "5", giving a list one character shorter, so
                        ' Shift becomes -1. At Position 5, "3" then starts at 5 - 1 - 1 = 4 in the
                        ' rebuilt list.
                        For Position = 1 To Len(Clipboard_Source(9, ClipColumn + 1))
                            If Mid(Clipboard_Source(9, ClipColumn + 1), Position, 1) = ChrW(1) Then
                                ' GetClipAuthorPos gives 0 when no clipboard author has this
                                ' number, so clipboard author column 0 is used in that case.
                                TempVar = GetClipAuthorPos(Val(AuthorNumber))
                                Dim ProjectAuthor As Integer
                                ProjectAuthor = IsAuthorPresent(TempVar)
                                If ProjectAuthor = 0 Then 'Clipboard author is not yet present in Current Project
                                    ' New authors are appended as a new column, and their index is
                                    ' the new UBound of Authors.
                                    ReDim Preserve Authors(UBound(Authors, 1), UBound(Authors, 2) + 1)
                                    Authors(1, UBound(Authors, 2)) = Clipboard_Author(1, TempVar)
                                    Authors(2, UBound(Authors, 2)) = Clipboard_Author(2, TempVar)
                                    Authors(3, UBound(Authors, 2)) = Clipboard_Author(3, TempVar)
                                    ' The text before the old number is kept: Position + Shift -
                                    ' Len(AuthorNumber) - 1 characters. The new index follows,
                                    ' then everything from the ChrW(1) onward. Trim removes the
                                    ' leading space that Str gives.
                                    Sources(9, UBound(Sources, 2)) =
                                    Microsoft.VisualBasic.Left(Sources(9, UBound(Sources, 2)), Position + Shift - Len(AuthorNumber) - 1) & Trim(Str(UBound(Authors, 2))) & Mid(Sources(9, UBound(Sources, 2)), Position + Shift)
                                    ' The project index is kept at the end of the list item, after
                                    ' 64 spaces of padding.
                                    FForm2.CheckedListBox1.Items.Add(Authors(1, UBound(Authors, 2)) & Space(64) & Trim(Str(UBound(Authors, 2))))
                                Else 'Author is already present in project
                                    Sources(9, UBound(Sources, 2)) =
                                    Microsoft.VisualBasic.Left(Sources(9, UBound(Sources, 2)), Position + Shift - Len(AuthorNumber) - 1) & Trim(Str(ProjectAuthor)) & Mid(Sources(9, UBound(Sources, 2)), Position + Shift)
                                End If
                                ' Shift is recomputed after each replacement, because new and old
                                ' numbers can differ in length.
                                Shift = Len(Sources(9, UBound(Sources, 2))) - Len(Clipboard_Source(9, ClipColumn + 1))
                                AuthorNumber = ""
                            Else
                                ' Every character other than ChrW(1) is added to the number being
                                ' built.
                                AuthorNumber = AuthorNumber & Mid(Clipboard_Source(9, ClipColumn + 1), Position, 1)
                            End If
                        Next Position
                    End If

                    ' When field 3 is "1", the list shows field 8 alone; otherwise it shows fields
                    ' 2, 5 and 6 joined by commas. In both cases the source index follows 128
                    ' spaces of padding.
                    If Sources(3, UBound(Sources, 2)) = "1" Then
                        FForm1.ComboBox1.Items.Add(Sources(8, UBound(Sources, 2)) & Space(128) & Trim(Str(UBound(Sources, 2))))
                    Else
                        FForm1.ComboBox1.Items.Add(Sources(2, UBound(Sources, 2)) & ", " & Sources(5, UBound(Sources, 2)) & ", " & Sources(6, UBound(Sources, 2)) & Space(128) & Trim(Str(UBound(Sources, 2))))
                    End If
                    ' Str gives a leading space for a non-negative number. Val still reads it, so
                    ' the earlier Val > 0 test works on pasted rows.
                    Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = Str(UBound(Sources, 2))
                Else 'Source already present
                    Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = Str(TempVar)
                End If
            End If

            'Add impact, if not already present
            If (Evidence.Rows(DataGrid1.CurrentRowIndex).Item(6) <> "") Then
                ' Impacts already in the list are not added twice.
                If IsImpactPresent(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(6)) = False Then
                    FForm1.ComboBox2.Items.Add(Evidence.Rows(DataGrid1.CurrentRowIndex).Item(6))
                End If
            End If
            ' Set once for each pasted card.
            FileModified = True
        Next ClipColumn
    End Sub

    ''' <summary>
    ''' The loop starts at 1, so column 0 is never compared, which lets 0 mean "absent". The first
    ''' matching column wins. Fields 0 and 9 are not compared.
    ''' </summary>
    Function IsSourcePresent(ByVal SourceNum As Integer) As Integer
        'Returns 0 if source is not present
        'Returns position in sources array if source is present
        'Note we ignore comment field for this purpose
        Dim TempVar As Integer

        For TempVar = 1 To UBound(Sources, 2)
            If Sources(1, TempVar) = Clipboard_Source(1, SourceNum) And Sources(2, TempVar) = Clipboard_Source(2, SourceNum) And Sources(3, TempVar) = Clipboard_Source(3, SourceNum) And Sources(4, TempVar) = Clipboard_Source(4, SourceNum) And Sources(5, TempVar) = Clipboard_Source(5, SourceNum) And Sources(6, TempVar) = Clipboard_Source(6, SourceNum) And Sources(7, TempVar) = Clipboard_Source(7, SourceNum) And Sources(8, TempVar) = Clipboard_Source(8, SourceNum) Then
                Return TempVar
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Compares the three author fields. As with sources, column 0 is skipped, 0 means absent, and
    ''' the first match is returned.
    ''' </summary>
    Function IsAuthorPresent(ByVal AuthorNum As Integer) As Integer
        'Returns 0 if author is not present
        'Returns position in authors array if author is present
        Dim TempVar As Integer

        For TempVar = 1 To UBound(Authors, 2)
            If Authors(1, TempVar) = Clipboard_Author(1, AuthorNum) And Authors(2, TempVar) = Clipboard_Author(2, AuthorNum) And Authors(3, TempVar) = Clipboard_Author(3, AuthorNum) Then
                Return TempVar
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Contains uses Equals, so for string items only an exact, case-sensitive match counts.
    ''' </summary>
    Function IsImpactPresent(ByVal ImpactIn As String) As Boolean
        If FForm1.ComboBox2.Items.Contains(ImpactIn) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Finds the first clipboard author column whose field 0, read with Val, equals PosKnown. If
    ''' none matches, the function ends without a Return and yields the Integer default, 0.
    ''' </summary>
    Function GetClipAuthorPos(ByVal PosKnown As Integer) As Integer
        Dim TempVar As Integer
        For TempVar = 0 To UBound(Clipboard_Author, 2)
            If Val(Clipboard_Author(0, TempVar)) = PosKnown Then
                Return TempVar
            End If
        Next
    End Function


    ''' <summary>
    ''' CurrentRowIndex is -1 when the grid has no current row.
    ''' </summary>
    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        If DataGrid1.CurrentRowIndex <> -1 Then
            DeleteEvidence(True)
        End If
    End Sub

#Region "Search"

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        Call FFind.ShowDialog()
    End Sub

#End Region

#Region "Tools"

    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        ' Statistics are refreshed before the modal window opens, so it shows the current state.
        FForm5.UpdateStats()
        FForm5.ShowDialog()
    End Sub

#End Region

#Region "Help"

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        ' Opens the notes file found in LaunchDir in Notepad.
        Shell("notepad " & LaunchDir & "\alphanotes.txt", AppWinStyle.NormalFocus)
    End Sub

#End Region

#Region "Helper Subs"

    Public Sub NotQuiteDone()
        MsgBox("This feature isn't quite done yet. Stay tuned!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Implementation Deficiency")
    End Sub

    ''' <summary>
    ''' Deletes the selected rows, or the current row when no row is selected. When AskBefore is
    ''' True, it asks for confirmation first.
    ''' </summary>
    Private Sub DeleteEvidence(ByVal AskBefore As Boolean)
        Dim SelectedRows(0) As Integer
        Dim SomethingDeleted As Boolean
        Dim TempVar As Integer
        Dim TempVar2 As Integer

        For TempVar = 0 To Evidence.Rows.Count - 1
            If DataGrid1.IsSelected(TempVar) Then
                If SomethingDeleted = False And AskBefore = True Then
                    ' The question is asked only at the first selected row. Answering No leaves
                    ' the sub before anything is deleted.
                    If MsgBox("Are you sure you want to delete the selected cards?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirm delete") = MsgBoxResult.Yes Then
                        SelectedRows(UBound(SelectedRows)) = TempVar
                        ' SelectedRows always ends with one unused slot, so the count of stored
                        ' indices is UBound(SelectedRows).
                        ReDim Preserve SelectedRows(UBound(SelectedRows) + 1)
                    Else
                        Exit Sub
                    End If
                Else
                    SelectedRows(UBound(SelectedRows)) = TempVar
                    ReDim Preserve SelectedRows(UBound(SelectedRows) + 1)
                End If
                SomethingDeleted = True
            End If
        Next
        If SomethingDeleted = True Then
            ' Example: rows 2 and 5 are selected, so SelectedRows is {2, 5, unused}. Deleting row
            ' 2 moves the old row 5 to index 4, which the inner loop records.
            For TempVar = 0 To UBound(SelectedRows) - 1
                Evidence.Rows(SelectedRows(TempVar)).Delete()
                ' Accepted at once, so the row leaves the table even when it was saved or loaded
                ' before. Indices were collected in ascending order, so each deletion lowers the
                ' stored index of every later selected row by one.
                Evidence.AcceptChanges()
                For TempVar2 = TempVar + 1 To UBound(SelectedRows) - 1
                    SelectedRows(TempVar2) -= 1
                Next
            Next
            FileModified = True
        Else
            ' No row was selected, so the current row is deleted instead. The confirmation names
            ' it by its column 1.
            If AskBefore Then
                If MsgBox("Are you sure you want to delete " & Chr(34) + Evidence.Rows(DataGrid1.CurrentRowIndex).Item(1) + Chr(34) + "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirm delete") = MsgBoxResult.Yes Then
                    Evidence.Rows(DataGrid1.CurrentRowIndex).Delete()
                    Evidence.AcceptChanges()
                    FileModified = True
                End If
            Else
                Evidence.Rows(DataGrid1.CurrentRowIndex).Delete()
                Evidence.AcceptChanges()
                FileModified = True
            End If
        End If
    End Sub

#End Region

#Region "Treeview Procedures"
    ''' <summary>
    ''' The root node's text is the full home folder path, so the FullPath of any node below it is a
    ''' real file system path.
    ''' </summary>
    Public Sub PopulateBriefTree()
        Dim strRootFolder As String = String.Empty
        Dim trNode As TreeNode
        TreeView1.Nodes.Clear()
        strRootFolder = FOptions.HomeFolder.Text
        trNode = TreeView1.Nodes.Add(strRootFolder)
        trNode.Tag = strRootFolder
        PopulateTreeView(strRootFolder, TreeView1.Nodes(0))
        trNode.Expand()
    End Sub


    ''' <summary>
    ''' Adds each subfolder (image 1) and recurses into it first, then adds the folder's .brf files
    ''' (image 0), then its .xBrief files (image 2). Each node's Tag holds its full path.
    ''' </summary>
    Private Sub PopulateTreeView(ByVal dir As String, _
    ByVal parentNode As TreeNode)
        Dim folder As String = String.Empty
        Try
            Dim folders() As String = Directory.GetDirectories(dir)
            If folders.Length <> 0 Then
                Dim childNode As TreeNode = Nothing
                Dim subDir As String = String.Empty
                For Each folder In folders
                    subDir = Path.GetFileName(folder)
                    childNode = parentNode.Nodes.Add(subDir)
                    childNode.Tag = folder
                    childNode.ImageIndex = 1
                    childNode.SelectedImageIndex = 1
                    childNode.ToolTipText = childNode.FullPath
                    Call PopulateTreeView(folder, childNode)
                Next
            End If
            Dim files() As String = Directory.GetFiles(dir, "*.brf")
            If files.Length <> 0 Then
                Dim childNode As TreeNode = Nothing
                Dim file As String = String.Empty
                For Each file In files
                    childNode = parentNode.Nodes.Add(Path.GetFileName(file))
                    childNode.Tag = file
                    childNode.ImageIndex = 0
                    childNode.SelectedImageIndex = 0
                    childNode.ToolTipText = childNode.FullPath
                Next
            End If
            Dim files2() As String = Directory.GetFiles(dir, "*.xBrief")
            If files2.Length <> 0 Then
                Dim childNode As TreeNode = Nothing
                Dim file As String = String.Empty
                For Each file In files2
                    childNode = parentNode.Nodes.Add(Path.GetFileName(file))
                    childNode.Tag = file
                    childNode.ImageIndex = 2
                    childNode.SelectedImageIndex = 2
                    childNode.ToolTipText = childNode.FullPath
                Next
            End If
        Catch ex As UnauthorizedAccessException
            ' Only access errors are caught here. Nodes already added for this folder remain, and
            ' because each recursive call has its own handler, sibling folders are still scanned.
            parentNode.Nodes.Add("Access Denied")
        End Try
    End Sub

    Private Sub TreeView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TreeView1.DoubleClick
        ' The extension test ignores case. FullPath serves as the file name because the root
        ' node's text is the home folder path.
        If UCase(Microsoft.VisualBasic.Right(TreeView1.SelectedNode.FullPath, 4)) = ".BRF" Or UCase(Microsoft.VisualBasic.Right(TreeView1.SelectedNode.FullPath, 7)) = ".XBRIEF" Then
            OpenFileDialog1.FileName = TreeView1.SelectedNode.FullPath
            LoadFile()
        End If
    End Sub
#End Region

End Class
