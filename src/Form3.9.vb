' Turns free-form date text into the DateStyle format. Slashes and commas become spaces, month
' names are detected, and the remaining numbers are assigned to year, month or day in the letter
' order held in DateParsePref. The year found is also left in GlobalParseYear.
Option Strict Off
Option Explicit On
Partial Public Class Form3
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Returns the input unchanged unless StyleData entry 14 for the selected style is "1". It also
	''' returns it unchanged when more than one month name matches, when the year, month or day
	''' stays zero, or when the day is past the month's end.
	''' </summary>
	Public Function ParseDate(ByVal PassDate As String) As String
		
		Dim BadDate As String
		Dim myDate As String
		Dim intMonth, intDay, intYear As Integer
		Dim intCount As Integer
		Dim I As Integer
		
		If StyleData(14, FOptions.StyleList.SelectedIndex) <> "1" Then
			ParseDate = PassDate
			Exit Function
		End If
		
		' Keeps the untouched input, because PassDate is rewritten below and the original text is
		' what gets returned on failure.
		BadDate = PassDate
		myDate = ""
		
		Dim DateParts(16) As String
		
		' With separators turned into spaces, "3/14/2024" and "March 14, 2024" split into tokens
		' the same way.
		Do While InStr(PassDate, "/")
			Mid$(PassDate, InStr(PassDate, "/")) = " "
		Loop 
		Do While InStr(PassDate, ",")
			Mid$(PassDate, InStr(PassDate, ",")) = " "
		Loop 
		
		intCount = 0
		' A match sets intMonth and raises intCount. When a month name is found, numbers of 12 or
		' less are later read as days rather than months.
		If InStr(UCase(PassDate), "JANUARY") Or InStr(UCase(PassDate), "JAN") Then
			intMonth = 1
			intCount = intCount + 1
		End If
		If InStr(UCase(PassDate), "FEBRUARY") Or InStr(UCase(PassDate), "FEB") Then
			intMonth = 2
			intCount = intCount + 1
		End If
		If InStr(UCase(PassDate), "MARCH") Or InStr(UCase(PassDate), "MAR") Then
			intMonth = 3
			intCount = intCount + 1
		End If
		If InStr(UCase(PassDate), "APRIL") Or InStr(UCase(PassDate), "APR") Then
			intMonth = 4
			intCount = intCount + 1
		End If
		If InStr(UCase(PassDate), "MAY") Then
			intMonth = 5
			intCount = intCount + 1
		End If
		If InStr(UCase(PassDate), "JUNE") Or InStr(UCase(PassDate), "JUN") Then
			intMonth = 6
			intCount = intCount + 1
		End If
		If InStr(UCase(PassDate), "JULY") Or InStr(UCase(PassDate), "JUL") Then
			intMonth = 7
			intCount = intCount + 1
		End If
		If InStr(UCase(PassDate), "AUGUST") Or InStr(UCase(PassDate), "AUG") Then
			intMonth = 8
			intCount = intCount + 1
		End If
		If InStr(UCase(PassDate), "SEPTEMBER") Or InStr(UCase(PassDate), "SEP") Then
			intMonth = 9
			intCount = intCount + 1
		End If
		If InStr(UCase(PassDate), "OCTOBER") Or InStr(UCase(PassDate), "OCT") Then
			intMonth = 10
			intCount = intCount + 1
		End If
		If InStr(UCase(PassDate), "NOVEMBER") Or InStr(UCase(PassDate), "NOV") Then
			intMonth = 11
			intCount = intCount + 1
		End If
		If InStr(UCase(PassDate), "DECEMBER") Or InStr(UCase(PassDate), "DEC") Then
			intMonth = 12
			intCount = intCount + 1
		End If
		If intCount > 1 Then
			myDate = BadDate
			ParseDate = myDate
			Exit Function
		End If
		
		DateParts = Split(PassDate, " ")
		
		I = 1
		Dim Part As Integer
		For Part = 0 To UBound(DateParts)
			If intMonth > 0 And Mid(DateParsePref, I, 1) = "M" Then
				I = I + 1
			End If
			If intDay > 0 And Mid(DateParsePref, I, 1) = "D" Then
				I = I + 1
			End If
			If intYear > 0 And Mid(DateParsePref, I, 1) = "Y" Then
				I = I + 1
			End If
			' A four-digit token is a year only if it is all digits. The Str round trip rejects
			' "12ab" and "0024".
			If Len(Trim(DateParts(Part))) = 4 And Trim(Str(Val(DateParts(Part)))) = Trim(DateParts(Part)) Then
				intYear = CInt(Val(DateParts(Part)))
			Else
				If Val(DateParts(Part)) > 0 Then
					' With BaseYear "1950" and TopYear 2049, "23" gives 2023 and "67" gives 1967.
					If Len(Trim(DateParts(Part))) = 2 AndAlso Mid(DateParsePref, I, 1) = "Y" Then 
						If Val(DateParts(Part)) < Val(Mid(FOptions.BaseYear.Text, 3, 2)) Then
							intYear = CInt(Int(FOptions.TopYear.Value / 100) * 100 + Val(DateParts(Part)))
						Else
							intYear = CInt(Val(Mid(FOptions.BaseYear.Text, 1, 2)) * 100 + Val(DateParts(Part)))
						End If
						I = I + 1
					ElseIf Val(DateParts(Part)) > 12 And Val(DateParts(Part)) < 32 Then 
						intDay = CInt(Val(DateParts(Part)))
						If Mid(DateParsePref, I, 1) = "D" Then
							I = I + 1
						End If
					ElseIf intCount = 0 And Val(DateParts(Part)) <= 12 Then 
						If Mid(DateParsePref, I, 1) = "M" Then 
							intMonth = CInt(Val(DateParts(Part)))
							I = I + 1
						Else
							If Val(DateParts(Part)) < 32 Then
								intDay = CInt(Val(DateParts(Part)))
								I = I + 1
							End If
						End If
					Else
						If Val(DateParts(Part)) < 32 Then
							intDay = CInt(Val(DateParts(Part)))
							I = I + 1
						End If
					End If
				End If
			End If
		Next Part
		
		
		' The result is formatted first. It is replaced by the original text below if a part is
		' missing or the date rolled over.
		myDate = Format(DateSerial(intYear, intMonth, intDay), DateStyle)
		
		' A day past the month's end, such as April 31, rolls over in DateSerial and is refused.
		If intYear = 0 Or intMonth = 0 Or intDay = 0 Or DateSerial(intYear, intMonth, intDay).Day <> intDay Then
			myDate = BadDate
		End If
		
		' Set even when the date is refused, so it may hold 0.
		GlobalParseYear = intYear
		
		ParseDate = myDate
		
	End Function
End Class
