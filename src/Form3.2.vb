Imports System.IO
Partial Public Class Form3


    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.DataGrid1 = New EvidenceGrid
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog
        Me.SystemWideHotkeyComponent1 = New MCLHotkey.SystemWideHotkeyComponent(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.Panel1.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem12, Me.MenuItem22, Me.MenuItem8})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem5, Me.MenuItem4, Me.MenuItem6, Me.MenuItem7, Me.MenuItem19, Me.MenuItem20, Me.MenuItem21, Me.MenuItem3, Me.MenuItem2})
        Me.MenuItem1.Text = "&File"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 0
        Me.MenuItem5.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.MenuItem5.Text = "&New"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.MenuItem4.Text = "&Open..."
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.MenuItem6.Text = "&Save"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 3
        Me.MenuItem7.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftS
        Me.MenuItem7.Text = "Save &As..."
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 4
        Me.MenuItem19.Text = "-"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 5
        Me.MenuItem20.Text = "&Import..."
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 6
        Me.MenuItem21.Text = "&Export..."
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 7
        Me.MenuItem3.Text = "-"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 8
        Me.MenuItem2.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        Me.MenuItem2.Text = "E&xit"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 1
        Me.MenuItem12.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem13, Me.MenuItem14, Me.MenuItem15, Me.MenuItem16, Me.MenuItem17, Me.MenuItem18})
        Me.MenuItem12.Text = "&Edit"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 0
        Me.MenuItem13.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.MenuItem13.Text = "Cu&t"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 1
        Me.MenuItem14.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.MenuItem14.Text = "&Copy"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 2
        Me.MenuItem15.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.MenuItem15.Text = "&Paste"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 3
        Me.MenuItem16.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.MenuItem16.Text = "&Delete"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 4
        Me.MenuItem17.Text = "-"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 5
        Me.MenuItem18.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Me.MenuItem18.Text = "&Find..."
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 2
        Me.MenuItem22.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem23, Me.MenuItem24, Me.MenuItem25, Me.MenuItem26})
        Me.MenuItem22.Text = "&Tools"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 0
        Me.MenuItem23.Text = "&Options..."
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 1
        Me.MenuItem24.Text = "&Statistics..."
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 2
        Me.MenuItem25.Text = "-"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 3
        Me.MenuItem26.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem27})
        Me.MenuItem26.Text = "&Hacks"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 0
        Me.MenuItem27.Text = "&Fake Evidence Scribe"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 3
        Me.MenuItem8.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem9, Me.MenuItem10, Me.MenuItem11})
        Me.MenuItem8.Text = "&Help"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 0
        Me.MenuItem9.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.MenuItem9.Text = "&Contents..."
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 1
        Me.MenuItem10.Text = "-"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 2
        Me.MenuItem11.Text = "&About..."
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "BRF_small.ico")
        Me.ImageList2.Images.SetKeyName(1, "Foldericon.ico")
        Me.ImageList2.Images.SetKeyName(2, "xBrief_small.ico")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ToolBar1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(496, 28)
        Me.Panel1.TabIndex = 2
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(496, 28)
        Me.ToolBar1.TabIndex = 0
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 2
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "Add"
        Me.ToolBarButton1.ToolTipText = "Add new evidence"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 3
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Text = "Edit"
        Me.ToolBarButton2.ToolTipText = "Edit selected evidence"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 1
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Text = "Delete"
        Me.ToolBarButton3.ToolTipText = "Delete the current evidence"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 3
        Me.ToolBarButton5.Name = "ToolBarButton5"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 4
        Me.ToolBarButton6.Name = "ToolBarButton6"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "Button_Down.ico")
        '
        'DataGrid1
        '
        Me.DataGrid1.CaptionVisible = False
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(0, 28)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.PreferredColumnWidth = 250
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.RowHeadersVisible = False
        Me.DataGrid1.Size = New System.Drawing.Size(496, 725)
        Me.DataGrid1.TabIndex = 3
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "Untitled"
        Me.SaveFileDialog1.Filter = "FreeScribe Brief (*.brf)|*.brf|Evidence Scribe brief (*.xBrief)|*.xBrief|All Files" & _
            " (*.*)|*.*"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All formats (*.brf, *.xBrief)|*.brf;*.xBrief|FreeScribe briefs (*.brf)|*.brf|Evide" & _
            "nce Scribe brief (*.xBrief)|*.xBrief|All files (*.*)|*.*"
        '
        'SaveFileDialog2
        '
        Me.SaveFileDialog2.FileName = "Untitled"
        Me.SaveFileDialog2.Filter = "FreeScribe Export File (*.fsx)|*.fsx|All files|*.*"
        Me.SaveFileDialog2.Title = "Export Brief"
        '
        'SystemWideHotkeyComponent1
        '
        Me.SystemWideHotkeyComponent1.Altkey = True
        Me.SystemWideHotkeyComponent1.ControlKey = True
        Me.SystemWideHotkeyComponent1.HotKey = System.Windows.Forms.Keys.A
        Me.SystemWideHotkeyComponent1.ShiftKey = False
        Me.SystemWideHotkeyComponent1.WinKey = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGrid1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(600, 753)
        Me.SplitContainer1.SplitterDistance = 100
        Me.SplitContainer1.TabIndex = 5
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.ImageIndex = 1
        Me.TreeView1.ImageList = Me.ImageList2
        Me.TreeView1.ItemHeight = 18
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 1
        Me.TreeView1.Size = New System.Drawing.Size(100, 753)
        Me.TreeView1.TabIndex = 1
        '
        'Form3
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(600, 753)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form3"
        Me.Text = "FreeScribe"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    ''' <summary>
    ''' Load attaches the three grid handlers first and binds the grid next. It then defines the
    ''' eight columns, attaches the table style and sizes its column styles by index. The row
    ''' colours come from the options form. The handlers are in place before any row exists, so the
    ''' very first row added already passes through the unbind and rebind pair.
    ''' </summary>
    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Linking data grid to evidence table
        Evidence.DefaultView.AllowNew = False
        ' Mono's DataGrid also fails when the first row comes into an empty bound list, so the
        ' grid is unbound while that row is added; and it repaints no cell whose value changes, so
        ' it is repainted after each change.
        AddHandler Evidence.RowChanging, Sub(s, ev) If Evidence.Rows.Count = 0 Then DataGrid1.SetDataBinding(Nothing, "")
        ' This pairs with the RowChanging handler: the binding that handler cleared for the first
        ' row is restored here once the row is in. After that Rows.Count is at least 1, so later
        ' changes leave the binding alone and only repaint.
        AddHandler Evidence.RowChanged, Sub(s, ev) If DataGrid1.DataSource Is Nothing Then DataGrid1.SetDataBinding(Evidence, "") Else DataGrid1.Invalidate()
        ' Mono's DataGrid stops following clicks once the current row is deleted as the last row,
        ' so the current row moves up first.
        AddHandler Evidence.RowDeleting, Sub(s, ev) If DataGrid1.CurrentRowIndex > 0 AndAlso DataGrid1.CurrentRowIndex = DataGrid1.BindingContext(Evidence).Count - 1 Then DataGrid1.CurrentRowIndex -= 1
        ' An empty DataMember binds the grid to the Evidence table itself rather than to a child
        ' list. The RowChanged handler rebinds with the same arguments.
        DataGrid1.SetDataBinding(Evidence, "")
        ' Mono leaves the other windows disabled when a modal dialog hides instead of closing, as
        ' these do, so they are enabled again when one of them hides.
        For Each Dialog As Form In New Form() {FOptions, FAbout, FFind, FForm5, FForm6}
            ' VisibleChanged fires on both show and hide, and the Visible test limits the work to
            ' hiding. When one of these dialogs hides, every form in Application.OpenForms is
            ' enabled, not only the one that opened the dialog.
            AddHandler Dialog.VisibleChanged, Sub(s, ev) If Not CType(s, Form).Visible Then For Each Open As Form In Application.OpenForms : Open.Enabled = True : Next
        Next
        'Column dimensioning
        Evidence.Columns.Add("Source")
        ' The move up and move down code copies Item(0) to Item(7), so it relies on exactly these
        ' eight columns in this order.
        Evidence.Columns.Add("Tagline")
        Evidence.Columns.Add("Evidence")
        Evidence.Columns.Add("Category")
        Evidence.Columns.Add("Quality")
        Evidence.Columns.Add("Page")
        Evidence.Columns.Add("Impact")
        ' Columns added by name alone hold strings. Summary comes last, at index 7, the highest
        ' index used by the column widths and the row swaps.
        Evidence.Columns.Add("Summary")
        'Column rendering
        Dim ts = New DataGridTableStyle
        ' The indexes 0 to 7 below assume this style holds one column style per column added
        ' above.
        DataGrid1.TableStyles.Add(ts)

        ' Column styles follow the order of the Columns.Add calls above, so index 0 is Source and
        ' 7 is Summary. Widths of 0 hide Page, Impact and Summary while keeping their data.
        DataGrid1.TableStyles(0).GridColumnStyles(0).Width = 45
        ' Tagline and Evidence share the grid width: with a 496 pixel grid they get 248 - 100 =
        ' 148 and 248 - 105 = 143 pixels.
        DataGrid1.TableStyles(0).GridColumnStyles(1).Width = CInt(DataGrid1.Width / 2 - 100)
        DataGrid1.TableStyles(0).GridColumnStyles(2).Width = CInt(DataGrid1.Width / 2 - 105)
        DataGrid1.TableStyles(0).GridColumnStyles(3).Width = 100
        DataGrid1.TableStyles(0).GridColumnStyles(4).Width = 40
        DataGrid1.TableStyles(0).GridColumnStyles(5).Width = 0
        DataGrid1.TableStyles(0).GridColumnStyles(6).Width = 0
        DataGrid1.TableStyles(0).GridColumnStyles(7).Width = 0
        DataGrid1.TableStyles(0).RowHeaderWidth = 15
        DataGrid1.TableStyles(0).RowHeadersVisible = True

        ' Row colours are taken from the swatches on the options form.
        DataGrid1.TableStyles(0).BackColor = FOptions.BG_Color1.BackColor
        DataGrid1.TableStyles(0).AlternatingBackColor = FOptions.BG_Color2.BackColor
        ' Mono paints the rows in the grid's own colours, not in the table style's.
        DataGrid1.BackColor = FOptions.BG_Color1.BackColor
        DataGrid1.AlternatingBackColor = FOptions.BG_Color2.BackColor
        ' The title matches SaveFileDialog1's default file name, "Untitled".
        Me.Text = "Untitled - FreeScribe"


    End Sub


    ''' <summary>
    ''' Set by ShutDownApp once it has decided to end, just before Application.Exit, which under
    ''' Mono raises Closing again.
    ''' </summary>
    Private Ending As Boolean

    Private Sub Form3_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Closing is cancelled here, so the window never closes by itself; any exit has to come
        ' from ShutDownApp, and only its Application.Exit lets the window close.
        If Ending Then Exit Sub
        e.Cancel = True
        ' If ShutDownApp returns without setting Ending and exiting, the close cancelled above
        ' leaves the window open.
        ShutDownApp()
    End Sub


    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' Ctrl+Q and the window's close box both end up in ShutDownApp, so quitting follows one
        ' path.
        ShutDownApp()
    End Sub

    ''' <summary>
    ''' Every button is tested in turn and matched by reference. The separators ToolBarButton4 and
    ''' ToolBarButton7 match no test. ToolBarButton5 moves the current entry up and ToolBarButton6
    ''' moves it down.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Add has no selection test, so it works on an empty grid.
        If e.Button Is ToolBarButton1 Then PopupAddEvidence()
        ' A CurrentRowIndex of -1 means no row is selected, so Edit and Delete do nothing then.
        If e.Button Is ToolBarButton2 And DataGrid1.CurrentRowIndex <> -1 Then PopupEditEvidence()
        If e.Button Is ToolBarButton3 And DataGrid1.CurrentRowIndex <> -1 Then DeleteEvidence(True)

        ' Moving up is refused on the first row. The entry is moved by swapping all eight field
        ' values with the row above through EvidenceBackCode. For example, with row 3 current,
        ' rows 2 and 3 exchange contents and row 2 becomes current.
        If e.Button Is ToolBarButton5 And DataGrid1.CurrentRowIndex > 0 Then
            ' First step of the swap: the row above is saved into EvidenceBackCode, which needs at
            ' least eight slots. CurrentRowIndex is read again on every line, so it must stay
            ' fixed until the swap is done. That is why the selection moves only after the last
            ' assignment.
            EvidenceBackCode(0) = Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(0)
            EvidenceBackCode(1) = Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(1)
            EvidenceBackCode(2) = Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(2)
            EvidenceBackCode(3) = Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(3)
            EvidenceBackCode(4) = Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(4)
            EvidenceBackCode(5) = Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(5)
            EvidenceBackCode(6) = Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(6)
            EvidenceBackCode(7) = Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(7)

            ' Second step: the current row's values overwrite the row above. Each assignment
            ' raises RowChanging and RowChanged. Because the table is not empty, those handlers
            ' only repaint the grid and never unbind it.
            Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(0) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0)
            Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(1) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(1)
            Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(2) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(2)
            Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(3) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(3)
            Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(4) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(4)
            Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(5) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(5)
            Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(6) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(6)
            Evidence.Rows(DataGrid1.CurrentRowIndex - 1).Item(7) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(7)


            ' Third step: the saved values complete the swap into the current row. The row objects
            ' keep their positions and only their contents change.
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = EvidenceBackCode(0)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(1) = EvidenceBackCode(1)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(2) = EvidenceBackCode(2)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(3) = EvidenceBackCode(3)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(4) = EvidenceBackCode(4)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(5) = EvidenceBackCode(5)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(6) = EvidenceBackCode(6)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(7) = EvidenceBackCode(7)

            ' The selection follows the moved entry so repeated clicks keep moving the same
            ' evidence.
            DataGrid1.CurrentRowIndex = DataGrid1.CurrentRowIndex - 1

            ' The swapped values are committed as the rows' current state, and the brief is
            ' flagged as having unsaved changes.
            Evidence.AcceptChanges()
            ' Only the move code shown here sets the modified flag directly. Add, edit and delete
            ' go through their own routines.
            FileModified = True

        End If

        ' Moving down is refused on the last row. The swap mirrors the move up case with the row
        ' below.
        If e.Button Is ToolBarButton6 And DataGrid1.CurrentRowIndex < Evidence.Rows.Count - 1 Then
            ' The test excludes the last row. For example, with 5 rows a current index of 3 moves
            ' to 4, but an index of 4 is refused.
            EvidenceBackCode(0) = Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(0)
            EvidenceBackCode(1) = Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(1)
            EvidenceBackCode(2) = Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(2)
            EvidenceBackCode(3) = Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(3)
            EvidenceBackCode(4) = Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(4)
            EvidenceBackCode(5) = Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(5)
            EvidenceBackCode(6) = Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(6)
            EvidenceBackCode(7) = Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(7)

            ' The current row's values overwrite the row below. As in the move up case,
            ' CurrentRowIndex must not change until the swap finishes.
            Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(0) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0)
            Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(1) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(1)
            Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(2) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(2)
            Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(3) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(3)
            Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(4) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(4)
            Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(5) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(5)
            Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(6) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(6)
            Evidence.Rows(DataGrid1.CurrentRowIndex + 1).Item(7) = Evidence.Rows(DataGrid1.CurrentRowIndex).Item(7)

            ' The saved copy of the lower row lands in the current row, which completes the
            ' exchange.
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(0) = EvidenceBackCode(0)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(1) = EvidenceBackCode(1)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(2) = EvidenceBackCode(2)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(3) = EvidenceBackCode(3)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(4) = EvidenceBackCode(4)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(5) = EvidenceBackCode(5)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(6) = EvidenceBackCode(6)
            Evidence.Rows(DataGrid1.CurrentRowIndex).Item(7) = EvidenceBackCode(7)

            ' Incrementing after the swap keeps the selection on the moved entry, so repeated
            ' clicks keep moving it down.
            DataGrid1.CurrentRowIndex = DataGrid1.CurrentRowIndex + 1

            ' As in the move up case, the swap is committed and the brief is marked as changed.
            Evidence.AcceptChanges()
            FileModified = True

        End If
    End Sub

    ''' <summary>
    ''' Save As always shows the dialog, even when the brief already has a name. Cancel leaves both
    ''' the file and the brief tree untouched.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Dim result As DialogResult = SaveFileDialog1.ShowDialog()
        If result = DialogResult.OK Then
            ' SaveFile runs only after the dialog returns OK, so the chosen path is set before the
            ' write.
            SaveFile()
            ' "(unset)" in the options form marks that no home folder is chosen. The brief tree is
            ' only rebuilt when one is set.
            If Not FOptions.HomeFolder.Text = "(unset)" Then
                ' The tree is rebuilt after the save, so it reads the home folder once the file
                ' has been written.
                PopulateBriefTree()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Open shows OpenFileDialog1, whose first filter lists both .brf and .xBrief files together.
    ''' LoadFile runs only on OK. Nothing here checks FileModified, and the brief tree is not
    ''' rebuilt afterwards.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim result As DialogResult = OpenFileDialog1.ShowDialog()
        If result = DialogResult.OK Then
            LoadFile()
        End If
    End Sub

End Class
