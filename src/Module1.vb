Module Module1
    Public EvidenceNewTrue As Boolean
    Public SourceNewTrue As Boolean
    Public SourceIndependentTrue As Boolean
    Public StyleNewTrue As Boolean
    Public FSVersion As Single
    Public FSStatus As String
    Public FileModDate As Double

    ''' <summary>
    ''' Fields run along dimension 1 and records along dimension 2, so records can be added with
    ''' ReDim Preserve.
    ''' </summary>
    Public Sources(9, 0) As String  'array 1 - 0 source name
    'array 2 is 1-  citation style used for this source ( FREESCRIBE STANDARD in [Alpha/0.2] versions), 
    ' 2-Source Credential/URL
    ' 3-Source Credentials
    ' 4-Source Authors
    ' 5-Source Volume
    ' 6-Source Publication
    ' 7-Source Organization
    ' 8-Source Date
    ' 9-Source URL
    '3 - current mode
    '4 - all known authors. Made consistent on new evidence card, and if a field is made consistent on an existing evidence card.
    '5 - syncronized 1, 0 if note.
    '6 - one-shot - show the date on next bib card, 1 if "no data"
    '7 - A second Date field
    '8 - date2 citation
    '9 - pg #
    'Note Shading Flags

    
    'Author Array
    '1 - author name
    '2 - current author mode (0 - note; 1 - card; 2 - edit)
    '3 - lastname, firstname style current mode (as above)
    '4 - syncronized 1, 0 if note.
    Public Authors(3, 0) As String

    ' array 3 is as follows
    ' 1-Source acquiring
    ' 2-Source credentials
    ' 3-Source page number
    ' 4-Citation style used
    ' 5 -Type of source
    ' 6-supporting text
    ' 7- link back code
    ' 8 - note shading flags

    ' array 4 contains the current clipboard for the evidence type 0 is the date, 1-5 are current values, 6 are the shading flags

    'array 5 contains the current clipboard for the source slot 0 is the source being contained.

    'array 6 contains the current clipboard for the authors slot 0 is the author being contained.

    Public Evidence As New DataTable
    ' 1 - Serial index number
    ' 2 - Date of Event
    ' 3 - Date of Publication
    ' 4 - Date attached to evidence card
    ' 5 - Evidence card full text
    ' 6 - Type of evidence
    ' 7 - source name
    ' 8 - Source page number
    ' 9 - tags associated with evidence card
    ' 10 - creation date of card
    ' 11 - back link to source card
    ' 12 - evidence note shading flags
    ' 13 - evidence key
    ' 14 - back code numeric for foot/back notes

    Public EvidenceBackCode(7) As String

    Public PluginExes(1) As String

    Public StyleData(15, 0) As String 'beginning of style string 1x128
    ' type of structure of style string (0 - 3 digit evidence catagory #; any other character, will be used ot denote the text as is). maximum of 100 evidence catagories as per standards
    ' 1x128 - source style string (any data wil be passed to the source card
    ' 1x128 - author string (any data will be plugged into the author string
    ' 1x128 - Header that contains formatting text
    ' 1x128 - Footer
    ' 1x128 - Start of Document
    ' 1x128 - End of Document
    ' 1x128 - Start of Section
    ' 1x128 - End of Section (actually, start of new section)
    'most data is sent to the style string at the rate of once per line
    ' style data record
    '0 - name of style
    '1 - precede each section with {type x import - mapped to evidence card formatting string '00x'}; {type 0 - sorted by date created\modified}; {type 1 - sorted by date prescribed}
    '2 - style string used to format cards.
    '3 - source name
    '4 - source credential/URL
    '5 - source credentials
    '6 - source authors
    '7 - source volume
    '8 - source publication
    '9 - source organization
    '10 - source date\URL\page      

    Public StyleString As String        '{format-type}{name of style}{direction-mode}{numbering technique}{date style},or any other text as needed
    '{direction-mode} has the following meaning
    '0 - both mode
    '1 - word processor
    '2 - glossary mode
    '3 - reports module
    '{numbering technique}
    '0 - sequenced by serial number
    'D - format & order as per date string
    '{format-type}
    '0 - scholar mode
    '1 - abstract mode
    Public StyleString_Source As String
    Public StyleString_Authors As String
    Public StyleString_Header As String
    Public StyleString_Footer As String
    Public StyleString_DocStart As String
    Public StyleString_DocEnd As String
    Public StyleString_SectionStart As String
    Public StyleString_SectionEnd As String
    Public Style_MunchDates As String   'holds the variable spaces where the html offsheet holds the various sections 
    Public BriefName As String

    ''' <summary>
    ''' These forms are created when the module initialises, before Main runs, so Main can fill
    ''' their controls.
    ''' </summary>
    Public FForm1 As New Form1
    Public FForm2 As New Form2
    Public FForm3 As New Form3
    Public FSplash As New Form4
    Public FOptions As New Options
    Public FAbout As About = New About
    Public FForm5 As New Form5
    Public FForm6 As New Form6
    Public FFind As New Find

    Public PrefLocation As String 'holds the location of the FreeScribe preference file

    Public LaunchDir As String
    Public FileModified As Boolean
    Public FileBeenSaved As Boolean
    Public DateStyle As String = "MMMM d, yyyy"
    ''' <summary>
    ''' The trailing space matches the format built from DateOrder in LoadPrefs.
    ''' </summary>
    Public DateParsePref As String = "MDY "
    Public SyncDB As String = "" 'Synchronized database mode, "" = off, else specifies mode

    Public SourceEntryMode As String

    Public DontActivateStyle As Boolean = False

    Public Clipboard_Ev(7, 0) As String
    Public Clipboard_Source(9, 0) As String
    Public Clipboard_Author(3, 0) As String

    Public OutString As String 'used to describe current out string

    Public GlobalParseYear As Integer

    <STAThread()> _
    Sub Main()
        FSplash.Show()
        FSVersion = 0.5
        FSStatus = "Alpha"
        ' Plugins, styles and the preference file are all found relative to the working directory
        ' at launch.
        LaunchDir = CurDir()
        PrefLocation = LaunchDir & "\FreeScribe.ini"
        FileModified = False
        Dim PluginReader As System.IO.StreamReader
        Dim PluginFileName As String
        PluginFileName = Dir(".\Plugins\*.plugin")
        Dim PluginLine As String
        FForm3.SaveFileDialog2.Filter = "FreeScribe export file (*.fsx)|*.fsx"
        If PluginFileName <> "" Then
            Do
                'search until done
                PluginReader = System.IO.File.OpenText(".\Plugins\" + PluginFileName)
                ' Only the type line is upper-cased, so the type match ignores case. The filter
                ' and program lines are used exactly as written.
                PluginLine = UCase(PluginReader.ReadLine())
                If PluginLine = "PLUGINTYPE=EXPORT" Then
                    PluginLine = PluginReader.ReadLine
                    FForm3.SaveFileDialog2.Filter = FForm3.SaveFileDialog2.Filter + "|" + PluginLine
                    ' PluginExes starts with slots 0 and 1, so the first plugin lands at index 2.
                    ' The .fsx filter is filter 1 and the first plugin filter is filter 2, so
                    ' PluginExes(FilterIndex) names the program for the chosen plugin filter.
                    ReDim Preserve PluginExes(UBound(PluginExes) + 1)
                    PluginLine = PluginReader.ReadLine
                    PluginExes(UBound(PluginExes)) = PluginLine
                End If
                PluginReader.Close()
                PluginFileName = Dir()
                If PluginFileName = "" Then GoTo PluginsScanned
            Loop
PluginsScanned:
            ' Runs whenever any .plugin file exists. If none of them is an export plugin, index 2
            ' falls on "All files".
            FForm3.SaveFileDialog2.FilterIndex = 2
        End If
        ' Appended after the plugin filters so their filter indexes keep lining up with
        ' PluginExes.
        FForm3.SaveFileDialog2.Filter = FForm3.SaveFileDialog2.Filter & "|All files (*.*)|*.*"

        Dim StyleFileName As String
        StyleFileName = Dir(".\Styles\*.style")
        If StyleFileName <> "" Then
            Dim st As Single
            Dim n As Integer
            Dim sta As String
            Dim stb As Boolean
            Do
                'search until done
                FileOpen(1, ".\Styles\" & StyleFileName, OpenMode.Binary)
                ' A style file holds a Single version and then Integer-prefixed strings in a fixed
                ' order. The reads must follow the writer's order exactly.
                FileGet(1, st)
                FileGet(1, n)
                ' Space(n) sizes the buffer so that n characters are read for this field.
                sta = Space(n)
                FileGet(1, sta, , False)
                StyleData(1, UBound(StyleData, 2)) = sta
                FileGet(1, n)
                sta = Space(n)
                FileGet(1, sta, , False)
                StyleData(2, UBound(StyleData, 2)) = sta
                FileGet(1, n)
                sta = Space(n)
                FileGet(1, sta, , False)
                StyleData(3, UBound(StyleData, 2)) = sta
                FileGet(1, n)
                sta = Space(n)
                FileGet(1, sta, , False)
                StyleData(4, UBound(StyleData, 2)) = sta
                FileGet(1, n)
                sta = Space(n)
                FileGet(1, sta, , False)
                StyleData(5, UBound(StyleData, 2)) = sta
                FileGet(1, n)
                sta = Space(n)
                FileGet(1, sta, , False)
                StyleData(6, UBound(StyleData, 2)) = sta
                FileGet(1, n)
                sta = Space(n)
                FileGet(1, sta, , False)
                StyleData(7, UBound(StyleData, 2)) = sta

                ' Versions are Singles compared with Double literals. 0.3 stored as Single widens
                ' to about 0.3000000119, so a file marked 0.3 passes.
                If st >= 0.3 Then
                    'support for 7x
                    FileGet(1, n)
                    sta = Space(n)
                    FileGet(1, sta, , False)
                    StyleData(8, UBound(StyleData, 2)) = sta
                    FileGet(1, n)
                    sta = Space(n)
                    FileGet(1, sta, , False)
                    StyleData(9, UBound(StyleData, 2)) = sta
                    FileGet(1, n)
                    sta = Space(n)
                    FileGet(1, sta, , False)
                    StyleData(10, UBound(StyleData, 2)) = sta
                    FileGet(1, n)
                    sta = Space(n)
                    FileGet(1, sta, , False)
                    StyleData(11, UBound(StyleData, 2)) = sta
                    FileGet(1, n)
                    sta = Space(n)
                    FileGet(1, sta, , False)
                    StyleData(12, UBound(StyleData, 2)) = sta
                    FileGet(1, n)
                    sta = Space(n)
                    FileGet(1, sta, , False)
                    StyleData(13, UBound(StyleData, 2)) = sta
                End If
                If st >= 0.4 Then
                    FileGet(1, stb)
                    If stb = True Then
                        StyleData(14, UBound(StyleData, 2)) = "1"
                    Else
                        StyleData(14, UBound(StyleData, 2)) = "0"
                    End If
                    FileGet(1, n)
                    sta = Space(n)
                    FileGet(1, sta, , False)
                    StyleData(15, UBound(StyleData, 2)) = sta
                Else
                    StyleData(14, UBound(StyleData, 2)) = "0"
                End If


                ' File number 1 is reused by LoadPrefs, so it must be closed here first.
                FileClose(1)
                ' StyleList item i matches StyleData column i. The name is the file name minus
                ' ".style" (6 characters).
                FOptions.StyleList.Items.Add(Left(StyleFileName, Len(StyleFileName) - 6))
                ' ReDim Preserve can only grow the last dimension, so records run along dimension
                ' 2 and fields along dimension 1. After the loop there is always one spare empty
                ' column at the end.
                ReDim Preserve StyleData(UBound(StyleData, 1), UBound(StyleData, 2) + 1)
                StyleFileName = Dir()
                If StyleFileName = "" Then GoTo StylesScanned
            Loop
StylesScanned:
        End If
        ' Must run after the style scan because the saved style name is looked up in StyleList. It
        ' must also run before the home folder checks, since it sets HomeFolder.
        LoadPrefs()

        If FOptions.HomeFolder.Text <> "(unset)" Then
            FForm3.SaveFileDialog1.InitialDirectory = FOptions.HomeFolder.Text
            FForm3.SaveFileDialog2.InitialDirectory = FOptions.HomeFolder.Text
            FForm3.OpenFileDialog1.InitialDirectory = FOptions.HomeFolder.Text
        End If

        If FOptions.HomeFolder.Text <> "(unset)" Then
            FForm3.PopulateBriefTree()
        End If
        ' Modal, so Main, and with it the program, ends when this window closes.
        FForm3.ShowDialog()

    End Sub

    Sub LoadPrefs()
        Dim PrefVersion As Single
        FileOpen(1, PrefLocation, OpenMode.Binary)

        ' The preference layout is a version, then the home folder, then 16 check states, then a
        ' style name, then two RGB colours. Versions 0.2 and 0.4 each add fields at the end, and
        ' the read order must match the writer's.
        FileGet(1, PrefVersion)
        Dim n As Integer
        FileGet(1, n)
        Dim sta As String
        sta = Space(n)
        FileGet(1, sta, , False)
        FOptions.HomeFolder.Text = sta
        FileGet(1, FOptions.Standards_Flag.Checked)
        FileGet(1, FOptions.Standards_Source_CredentialURL.Checked)
        FileGet(1, FOptions.Standards_Source_Credentials.Checked)
        FileGet(1, FOptions.Standards_Source_Authors.Checked)
        FileGet(1, FOptions.Standards_Source_Volume.Checked)
        FileGet(1, FOptions.Standards_Source_Publication.Checked)
        FileGet(1, FOptions.Standards_Source_Organization.Checked)
        FileGet(1, FOptions.Standards_Source_Date.Checked)
        FileGet(1, FOptions.Standards_Source_URL.Checked)
        FileGet(1, FOptions.Standards_Source_Name.Checked)
        FileGet(1, FOptions.Standards_Category.Checked)
        FileGet(1, FOptions.Standards_Impact.Checked)
        FileGet(1, FOptions.Standards_Tag.Checked)
        FileGet(1, FOptions.Standards_Evidence.Checked)
        FileGet(1, FOptions.Standards_Source.Checked)
        FileGet(1, FOptions.Standards_PageNumber.Checked)

        FileGet(1, n)
        sta = Space(n)
        FileGet(1, sta, , False)
        Dim lt As Integer
        For lt = 0 To FOptions.StyleList.Items.Count - 1
            ' If the saved name is not in the list, no style is selected and ActivateStyle, below, is
            ' not called.
            If FOptions.StyleList.Items.Item(lt) = sta Then
                FOptions.StyleList.SelectedIndex = lt
                Exit For
            End If
        Next


        Dim Red, Green, Blue As Byte
        FileGet(1, Red)
        FileGet(1, Green)
        FileGet(1, Blue)
        ' Only RGB is stored, so alpha is always forced to 255.
        FOptions.BG_Color1.BackColor = System.Drawing.Color.FromArgb(255, Red, Green, Blue)
        FileGet(1, Red)
        FileGet(1, Green)
        FileGet(1, Blue)
        FOptions.BG_Color2.BackColor = System.Drawing.Color.FromArgb(255, Red, Green, Blue)

        If PrefVersion >= 0.2 Then
            FileGet(1, FOptions.Autosave.Checked)
            FileGet(1, FOptions.WarnVersion.Checked)
            FileGet(1, FOptions.Evidence_AutoExpand.Checked)
            ' ToggleExpand runs only when the saved setting is on. The older-file path turns the
            ' setting off without calling it.
            If FOptions.Evidence_AutoExpand.Checked = True Then
                FForm1.ToggleExpand()
            End If
            FileGet(1, FOptions.Standards_Summary.Checked)
        Else
            FOptions.Autosave.Checked = True
            FOptions.WarnVersion.Checked = True
            FOptions.Evidence_AutoExpand.Checked = False
            FOptions.Standards_Summary.Checked = False
        End If

        If PrefVersion >= 0.4 Then
            FileGet(1, FOptions.TopYear.Value)
            ' Gives a 100-year window, e.g. TopYear 2029 makes BaseYear 1930, the same as the
            ' defaults below.
            FOptions.BaseYear.Text = Trim(Str(FOptions.TopYear.Value - 99))
            FileGet(1, FOptions.DateOrder.SelectedIndex)
            ' Takes the last three characters of the chosen item plus a space, e.g. "MDY ". The
            ' DateOrder items must end in the three-letter order.
            DateParsePref = Right(FOptions.DateOrder.SelectedItem, 3) & " "
            FileGet(1, n)
            sta = Space(n)
            FileGet(1, sta, , False)
            FOptions.DefaultDateFmt.Text = sta
        Else
            FOptions.TopYear.Value = "2029"
            FOptions.BaseYear.Text = "1930"
            FOptions.DateOrder.SelectedIndex = 0
            DateParsePref = "MDY "
            FOptions.DefaultDateFmt.Text = "MMMM d, yyyy"
           

        End If
        ' Activated once DefaultDateFmt is read, since a style that does not re-format dates uses it.
        If lt < FOptions.StyleList.Items.Count Then FOptions.ActivateStyle()

        FileClose(1)


    End Sub


End Module
