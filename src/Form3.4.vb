' Builds export text from a header template and handles the new-document and save commands.
' Export_MunchHeaders walks the template, copies literal text into the shared OutString and
' replaces <Tag> markers with document values. When a value flagged empty falls inside a {...}
' group, the group is cut back out through Export_RemoveNull. Export_FormatAuthors turns a
' Chr(1)-terminated list of author numbers into a comma and "and" joined run by way of
' Export_MunchAuthors. The new-document handler empties the Sources, Authors, Evidence and list
' data that SaveFile writes out in a fixed binary order of length-prefixed strings.
Option Strict Off
Option Explicit On
Partial Public Class Form3
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Two states drive the loop. State 0 copies characters out, and state 1 collects a tag name up
    ''' to "&gt;". BracketLen counts what a "{" group has added to OutString, so "}" can remove
    ''' exactly that much.
    ''' </summary>
    Public Sub Export_MunchHeaders(ByVal StyleStringTmp As String)
		
		Dim StateVar As Integer
        Dim Authors As Boolean
        Dim PageNumber As Boolean
		Dim Count As Integer
		Dim TagName As String
		Dim BracketLen As Integer
		Dim Itemfound As Boolean
		Dim BracketStart As Boolean
		
		Itemfound = False
		
        Authors = True
		
        PageNumber = False
		
		StateVar = 0
		Count = 1
		Do While Count <= Len(StyleStringTmp)
			Select Case StateVar
				Case 0
					Select Case Mid(StyleStringTmp, Count, 1)
						Case "<"
							TagName = ""
							StateVar = 1
						' Braces are never written out. Nested groups are not tracked, because an
						' inner "{" resets BracketLen and Itemfound.
						Case "{", "}"
							Select Case Mid(StyleStringTmp, Count, 1)
								Case "{"
									BracketLen = 0
									BracketStart = True
									Itemfound = False
								Case Else
									BracketStart = False
									If Itemfound = True Then
										' Example: "{Brief: <BriefName>}" with an empty BriefName
										' writes "Brief: ", so BracketLen is 7 and Itemfound is
										' set. The "}" then trims those 7 characters.
										Export_RemoveNull(BracketLen)
									End If
							End Select
						Case Else
							OutString = OutString & Mid(StyleStringTmp, Count, 1)
							If BracketStart = True Then
								BracketLen = BracketLen + 1
							End If
					End Select
				Case 1
					' Characters inside a tag never reach OutString or BracketLen. Only the
					' substituted value counts toward the group length.
					TagName = TagName & Mid(StyleStringTmp, Count, 1)
					If Mid(StyleStringTmp, Count, 1) = ">" Then
						StateVar = 0
						' TagName holds the name plus ">". Matching ignores case, and an unknown tag
						' writes nothing.
						Select Case UCase(TagName)
							Case UCase("BriefName>")
								If BriefName = "" And BracketStart = True Then
									Itemfound = True
								End If
								OutString = OutString & BriefName
								If BracketStart = True Then
									BracketLen = BracketLen + Len(BriefName)
								End If
							
							Case UCase("Author>")
								' Authors is a local set to True, so any group containing <Author>
								' or <Club> is always dropped at its "}".
								If Authors = True And BracketStart = True Then
									Itemfound = True
								End If
								OutString = OutString & ""
								If BracketStart = True Then
									BracketLen = BracketLen + Len("")
								End If
							Case UCase("Club>")
								If Authors = True And BracketStart = True Then
									Itemfound = True
								End If
								OutString = OutString & ""
								If BracketStart = True Then
									BracketLen = BracketLen + Len("")
								End If
							Case UCase("ModifyDate>")
								' FileModDate is held as an OLE Automation date number. An empty
								' result here can only come from the DateStyle format.
								If Format(DateTime.FromOADate(FileModDate), DateStyle) = "" And BracketStart = True Then
									Itemfound = True
								End If
                                OutString = OutString & Format(DateTime.FromOADate(FileModDate), DateStyle)
								If BracketStart = True Then
									BracketLen = BracketLen + Len(Format(DateTime.FromOADate(FileModDate), DateStyle))
								End If
							' PageNumber stays False, so this tag writes "?" and never causes its
							' group to be removed.
							Case UCase("PageNumber>")
								If PageNumber = True And BracketStart = True Then
									Itemfound = True
								End If
								OutString = OutString & "?"
								If BracketStart = True Then
									BracketLen = BracketLen + Len("?")
								End If
						End Select
					End If
			End Select
			Count = Count + 1
		Loop 
		
		
	End Sub
	
	Public Sub Export_RemoveNull(ByVal NullLength As Integer)
		
		' NullLength must not exceed Len(OutString), because Strings.Left rejects a negative
		' length.
		OutString = Strings.Left(OutString, Len(OutString) - NullLength)
		
		
	End Sub
	
	
	''' <summary>
	''' Example: "3" &amp; Chr(1) &amp; "7" &amp; Chr(1) (length 4). Author 3 is followed by ", ".
	''' At the last terminator AuthorCount is 2, so that ", " is trimmed and " and " is added before
	''' author 7.
	''' </summary>
	Public Sub Export_FormatAuthors(ByVal AuthorList As String)
		
		Dim Count As Integer
		Dim AuthorCount As Integer
		Dim AuthorNumber As String
		
		AuthorCount = 0
		Count = 0
		AuthorNumber = ""
		
		For Count = 1 To Len(AuthorList)
			Select Case Mid(AuthorList, Count, 1)
				Case Chr(1)
					AuthorCount = AuthorCount + 1
					' A terminator in one of the last two positions is treated as the final one.
					' Val of an empty number gives 0.
					If Count >= Len(AuthorList) - 1 Then
						If AuthorCount = 2 Then
							OutString = Strings.Left(OutString, Len(OutString) - 2)
						End If
						If AuthorCount > 1 Then
							OutString = OutString & " and "
						End If
					End If
					Export_MunchAuthors(CInt(Val(AuthorNumber)))
					If Count < Len(AuthorList) - 1 Then
						OutString = OutString & ", "
					End If
					AuthorNumber = ""
				Case Else
					AuthorNumber = AuthorNumber & Mid(AuthorList, Count, 1)
			End Select
		Next Count
		
		
	End Sub
	
	Public Function RemoveBracketParse(ByVal StringIn As String) As String
		'Strip < > from text and replace with [ ]
		Do While InStr(StringIn, "<") <> 0
			' The Mid statement overwrites one character in place. Each pass removes one "<", so
			' the loop ends.
			Mid(StringIn, InStr(StringIn, "<")) = "["
		Loop 
		
		Do While InStr(StringIn, ">") <> 0
			Mid(StringIn, InStr(StringIn, ">")) = "]"
		Loop 
		
		RemoveBracketParse = StringIn
		
	End Function
	
	Private Sub MenuItem5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuItem5.Click
        Dim Ans As Integer
		
		' Ans is only asked for when there are unsaved edits. Otherwise it proceeds as if Yes.
		If FileModified = True Then
			
			Ans = MsgBox("File modified. Are you sure you want to proceed? (You will lose all unsaved data!)", MsgBoxStyle.Question + vbCritical + MsgBoxStyle.YesNo, "Unsaved data")
			
			
		Else
			Ans = MsgBoxResult.Yes
			
		End If
		
		If Ans = MsgBoxResult.Yes Then
			FForm1.ComboBox1.Items.Clear()
			FForm1.ComboBox1.Items.Add("--- Raw Text Block ---")
			FForm1.ComboBox1.Items.Add("--- Section Header ---")

            ' Column 0 stays unused. SaveFile starts at index 1, so a UBound of 0 means no
            ' entries.
            ReDim Sources(9, 0)
            FForm2.CheckedListBox1.Items.Clear()

            ReDim Authors(3, 0)
            FForm1.ComboBox2.Items.Clear()
            ' Item 0 is a fixed entry. SaveFile skips it and writes Count - 1 group names.
            FForm1.ComboBox2.Items.Add("(new impact)")

            Evidence.Clear()
            SyncDB = ""
			
			
			FileModified = False
			FileBeenSaved = False
			BriefName = ""
			Me.Text = "Untitled - FreeScribe"
		End If
		
	End Sub
	
	Private Sub MenuItem6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuItem6.Click
		
		' Saving without a dialog only happens once the file has a name from an earlier save.
		If FileBeenSaved = True Then
			SaveFile()
		End If
	End Sub
	
    Private Sub SaveFile()
		
		Dim FieldText As String
		Dim i, l As Integer
		
		'Check if already exists
		If Dir(SaveFileDialog1.FileName) <> "" Then Kill(SaveFileDialog1.FileName)
		
		' A name ending in ".XBRIEF", in any case, goes to Save_xBrief instead of the binary
		' format below.
		If Len(SaveFileDialog1.FileName) > 7 Then
			If UCase(Strings.Right(SaveFileDialog1.FileName, 7)) = ".XBRIEF" Then ' we need to save an xbrief file.
				Save_xBrief()
				Exit Sub
			End If
		End If
		
		' The existing file was deleted first because Binary mode writes in place without
		' truncating. Without that, a shorter save would leave stale trailing bytes. File number 1
		' must not already be open.
		FileOpen(1, SaveFileDialog1.FileName, OpenMode.Binary)
		
		
		' The fixed-length flag writes the raw characters without a descriptor. This is why every
		' later string is preceded by an explicit Len value.
		FilePut(1, "FSB", , True)
		FilePut(1, FSVersion)
		FilePut(1, Date.Now)
		
		FileModDate = Date.Now.ToOADate
		
		FilePut(1, Len(SyncDB))
		FilePut(1, SyncDB, , True)
		
		' The entry count comes before the records, and each source writes rows 0 through 9 in
		' order. A reader must consume the file in this same sequence.
		FilePut(1, UBound(Sources, 2))
		
		For i = 1 To UBound(Sources, 2)
			FilePut(1, Len(Sources(0, i)))
			FilePut(1, Sources(0, i), , True)
			
			FilePut(1, Len(Sources(1, i)))
			FilePut(1, Sources(1, i), , True)
			
			FilePut(1, Len(Sources(2, i)))
			FilePut(1, Sources(2, i), , True)
			
			FilePut(1, Len(Sources(3, i)))
			FilePut(1, Sources(3, i), , True)
			
			FilePut(1, Len(Sources(4, i)))
			FilePut(1, Sources(4, i), , True)
			
			FilePut(1, Len(Sources(5, i)))
			FilePut(1, Sources(5, i), , True)
			
			FilePut(1, Len(Sources(6, i)))
			FilePut(1, Sources(6, i), , True)
			
			FilePut(1, Len(Sources(7, i)))
			FilePut(1, Sources(7, i), , True)
			
			FilePut(1, Len(Sources(8, i)))
			FilePut(1, Sources(8, i), , True)
			
			FilePut(1, Len(Sources(9, i)))
			FilePut(1, Sources(9, i), , True)
			
		Next i
		
		'* now store the author names
		
		FilePut(1, UBound(Authors, 2))
		' Only rows 1 to 3 of each author are stored. Row 0 is not saved.
		For i = 1 To UBound(Authors, 2)
			FilePut(1, Len(Authors(1, i)))
			FilePut(1, Authors(1, i), , True)
			
			FilePut(1, Len(Authors(2, i)))
			FilePut(1, Authors(2, i), , True)
			
			FilePut(1, Len(Authors(3, i)))
			FilePut(1, Authors(3, i), , True)
			
		Next i
		'* now store the group names
		FilePut(1, FForm1.ComboBox2.Items.Count - 1)
		For i = 1 To FForm1.ComboBox2.Items.Count - 1
			FieldText = CStr(FForm1.ComboBox2.Items(i))
			
			FilePut(1, Len(FieldText))
			FilePut(1, FieldText, , True)
		Next i
		'* now the Evidence record array
		FilePut(1, Evidence.Rows.Count)
		' Unlike the Sources and Authors counts, this count is Rows.Count, because DataTable rows
		' start at 0. Each row writes its first eight columns.
		For l = 0 To Evidence.Rows.Count - 1
			
			FieldText = CStr(Evidence.Rows(l).Item(0))
			FilePut(1, Len(FieldText))
			FilePut(1, FieldText, , True)
			
			FieldText = CStr(Evidence.Rows(l).Item(1))
			FilePut(1, Len(FieldText))
			FilePut(1, FieldText, , True)
			
			FieldText = CStr(Evidence.Rows(l).Item(2))
			FilePut(1, Len(FieldText))
			FilePut(1, FieldText, , True)
			
			FieldText = CStr(Evidence.Rows(l).Item(3))
			FilePut(1, Len(FieldText))
			FilePut(1, FieldText, , True)
			
			FieldText = CStr(Evidence.Rows(l).Item(4))
			FilePut(1, Len(FieldText))
			FilePut(1, FieldText, , True)
			
			FieldText = CStr(Evidence.Rows(l).Item(5))
			FilePut(1, Len(FieldText))
			FilePut(1, FieldText, , True)
			
			FieldText = CStr(Evidence.Rows(l).Item(6))
			FilePut(1, Len(FieldText))
			FilePut(1, FieldText, , True)
			
			FieldText = CStr(Evidence.Rows(l).Item(7))
			FilePut(1, Len(FieldText))
			FilePut(1, FieldText, , True)
			
			
		Next l
		
		FileClose(1)
		
		FileModified = False
		FileBeenSaved = True
		' Dir returns the bare file name. The last four characters, an extension with its dot, are
		' then removed for the title.
		BriefName = Dir(SaveFileDialog1.FileName)
        BriefName = Strings.Left(BriefName, Len(BriefName) - 4)
		Me.Text = BriefName & " - FreeScribe"
		
		
	End Sub
End Class
