''' <summary>The rules, branches and error paths that the jobs rest on.</summary>
Public Class RuleTests

    <Fact> Public Sub ParseDateReadsMonthNamesTwoDigitYearsAndOrders()
        Assert.Equal("March 15, 2004", FForm3.ParseDate("15 Mar 2004"))
        Assert.Equal("March 15, 2007", FForm3.ParseDate("3/15/07"))
        Assert.Equal("March 15, 1985", FForm3.ParseDate("3/15/85"))
        Assert.Equal("March 4, 2004", FForm3.ParseDate("3/4/2004"))
        ' DateParsePref is shared state, so day-first order is set only inside Try and restored in
        ' Finally; otherwise later tests would also read 3/4/2004 as April 3.
        DateParsePref = "DMY "
        Try
            Assert.Equal("April 3, 2004", FForm3.ParseDate("3/4/2004"))
        Finally
            DateParsePref = "MDY "
        End Try
    End Sub

    ''' <summary>
    ''' Text that is not a full, valid date comes back unchanged rather than being rejected or
    ''' rewritten.
    ''' </summary>
    <Fact> Public Sub ParseDateKeepsAmbiguousOrPartialDates()
        Assert.Equal("Mar or May 2004", FForm3.ParseDate("Mar or May 2004"))
        Assert.Equal("spring 1999", FForm3.ParseDate("spring 1999"))
        ' Even when the text is kept as written, the year found in it is left in GlobalParseYear.
        Assert.Equal(1999, GlobalParseYear)
        ' April 31 does not exist, so it is kept as written instead of being rolled over into May.
        Assert.Equal("April 31, 2004", FForm3.ParseDate("April 31, 2004"))
        ' An eight-digit run with no separators is not read as a date.
        Assert.Equal("20040315", FForm3.ParseDate("20040315"))
    End Sub

    <Fact> Public Sub ExchangeTextEscapesAndRoundTrips()
        ' Curly quotes become plain apostrophes on the way out, so the round trip ends with
        ' straight quotes rather than the original characters.
        Dim Escaped = FForm3.ParseESEv_Out("Cost: 5% <more>, ""big"" & ’soon’?" & vbCrLf)
        ' Spaces become "+", while other punctuation, including the CR and LF, becomes a percent
        ' sign and two hex digits.
        Assert.Equal("Cost:+5%25+%3Cmore%3E%2C+%22big%22+%26+'soon'%3F%0D%0A", Escaped)
        Assert.Equal("Cost: 5% <more>, ""big"" & 'soon'?" & vbCrLf, FForm3.ParseESEv_In(Escaped))
    End Sub

    <Fact> Public Sub ExchangeDatesRoundTripOrFallBackToYear()
        ' The output carries midnight and a fixed -06:00 offset; reading it back relies on
        ' DateStyle holding the long month-name pattern checked next.
        Assert.Equal("2004-03-15T00:00:00-06:00", FForm3.ParseESDate_Out("March 15, 2004"))
        Assert.Equal("MMMM d, yyyy", DateStyle)
        Assert.Equal("March 15, 2004", FForm3.ParseESDate_In("2004-03-15T00:00:00-06:00"))
        ' A date that cannot be fully parsed falls back to its year alone, both going out and
        ' coming in.
        Assert.Equal("1999", FForm3.ParseESDate_Out("spring 1999"))
        Assert.Equal("1999", FForm3.ParseESDate_In("1999"))
    End Sub

    <Fact> Public Sub StyleCodesRoundTripThroughEditor()
        Dim Edited = "<b>[TAG]</b> <color=red>x</color=> <indent2>y</indent2> <halfbreak>"
        ' ReparseStyleData turns editor tags into stored control-character codes;
        ' ParseStyleForEdit must rebuild the edited text exactly for the round trip to pass.
        Dim Stored = FForm6.ReparseStyleData(Edited)
        Assert.Equal(Chr(27) & "FB<TAG>" & Chr(28) & "FB " & Chr(27) & "CF" & Chr(32) & "redx" & Chr(28) & "CF" & Chr(29) & " " & Chr(27) & "P" & Chr(31) & "y" & Chr(28) & "P" & Chr(31) & " " & Chr(27) & "BH", Stored)
        Assert.Equal(Edited, FOptions.ParseStyleForEdit(Stored))
        ' Size 31 and 33 give "<" and ">" as their number characters, and indent 3 a space.
        Edited = "<size31>a</size31><b><indent3>b<size33>c"
        Stored = FForm6.ReparseStyleData(Edited)
        Assert.Equal(Chr(27) & "T<a" & Chr(28) & "T<" & Chr(27) & "FB" & Chr(27) & "P b" & Chr(27) & "T>c", Stored)
        Assert.Equal(Edited, FOptions.ParseStyleForEdit(Stored))
        ' A lone "<" that opens no known tag passes through untouched.
        Assert.Equal("costs < benefits", FForm6.ReparseStyleData("costs < benefits"))
    End Sub

    <Fact> Public Sub OptionalGroupsDropWhenTheirFieldIsEmpty()
        NewSource("Nuclear Winter", "", "Alan Robock")
        FForm1.Button1.PerformClick()
        Sources(6, 1) = "Nature"
        ' Both style strings are shared settings, so they are saved here and restored in Finally
        ' whatever the asserts do.
        Dim Saved = StyleString_Source
        StyleString_Source = "<ARTICLENAME>{, vol. <VOLUME>}{, <PUBLICATION>}{ (<DATE>)}"
        Dim SavedCard = StyleString
        Try
            OutString = ""
            ' A brace group is written only when its fields have values: the volume and date
            ' groups vanish, while the publication group set above stays.
            FForm3.Export_MunchSource(0)
            Assert.Equal("Nuclear Winter, Nature", OutString)
            ' What the authors and a whole cited source append goes with their group too.
            StyleString_Source = "<ARTICLENAME>{ by <AUTHORS>, vol. <VOLUME>}"
            OutString = ""
            FForm3.Export_MunchSource(0)
            Assert.Equal("Nuclear Winter", OutString)
            StyleString = "{<SOURCE>; <PAGE>}<BODY>"
            ' Answer drives the Save dialog; the saved file is then searched for the title to show
            ' that the card's source group was dropped.
            Answer(Sub() FForm3.MenuItem21.PerformClick(), "Save", Path.Combine(WorkDir, "Groups.fsx"))
            Assert.False(File.ReadAllText(Path.Combine(WorkDir, "Groups.fsx")).Contains("Nuclear"))
        Finally
            StyleString_Source = Saved
            StyleString = SavedCard
        End Try
        OutString = ""
        BriefName = ""
        ' With BriefName cleared, the "By" group drops and only the file's modification date,
        ' formatted with DateStyle, is written.
        FForm3.Export_MunchHeaders("{By <BriefName>: }<ModifyDate>|")
        Assert.Equal(Format(Date.FromOADate(FileModDate), DateStyle) & "|", OutString)
    End Sub

    <Fact> Public Sub TruncatedBriefIsRefused()
        AddCard(0, "a", "Smoke cuts harvests.")
        Dim Brief = SavedBrief("Cut.brf")
        Dim Bytes = File.ReadAllBytes(Brief)
        ' Cuts the last card's three empty fields, its quality, its category and three characters
        ' of its text, so the text's length runs past the end of the file.
        File.WriteAllBytes(Brief, Bytes.Take(Bytes.Length - 31).ToArray())
        ' OpenBrief returns the dialog's caption and message, so the refusal is checked by its
        ' text.
        Assert.Contains("not a valid FreeScribe brief", OpenBrief(Brief))
        ' An .xBrief that ends inside a card is refused as well, and leaves no file open.
        File.WriteAllText(Path.Combine(WorkDir, "Cut.xBrief"), "<xBrief>" & vbCrLf & "  <Data>" & vbCrLf & "    <NewDataSet>" & vbCrLf & "      <Evidences>" & vbCrLf & "        <TAG>a</TAG>" & vbCrLf)
        Assert.Contains("not a valid Evidence Scribe brief", OpenBrief(Path.Combine(WorkDir, "Cut.xBrief")))
        ' The binary brief is still refused the same way after the failed .xBrief load.
        Assert.Contains("not a valid FreeScribe brief", OpenBrief(Brief))
    End Sub
End Class
