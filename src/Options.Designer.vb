<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Options))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Tab_General = New System.Windows.Forms.TabPage()
        Me.WarnVersion = New System.Windows.Forms.CheckBox()
        Me.Autosave = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Standards_Summary = New System.Windows.Forms.CheckBox()
        Me.Standards_Evidence = New System.Windows.Forms.CheckBox()
        Me.Standards_PageNumber = New System.Windows.Forms.CheckBox()
        Me.Standards_Flag = New System.Windows.Forms.CheckBox()
        Me.Standards_Source_CredentialURL = New System.Windows.Forms.CheckBox()
        Me.Standards_Source_Credentials = New System.Windows.Forms.CheckBox()
        Me.Standards_Source_Authors = New System.Windows.Forms.CheckBox()
        Me.Standards_Source_Volume = New System.Windows.Forms.CheckBox()
        Me.Standards_Source_Publication = New System.Windows.Forms.CheckBox()
        Me.Standards_Source_Organization = New System.Windows.Forms.CheckBox()
        Me.Standards_Source_Date = New System.Windows.Forms.CheckBox()
        Me.Standards_Source_URL = New System.Windows.Forms.CheckBox()
        Me.Standards_Source_Name = New System.Windows.Forms.CheckBox()
        Me.Standards_Category = New System.Windows.Forms.CheckBox()
        Me.Standards_Impact = New System.Windows.Forms.CheckBox()
        Me.Standards_Tag = New System.Windows.Forms.CheckBox()
        Me.Standards_Source = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.HomeFolder = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Tab_Style = New System.Windows.Forms.TabPage()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Style_Description = New System.Windows.Forms.TextBox()
        Me.Style_Version = New System.Windows.Forms.TextBox()
        Me.Style_Copyright = New System.Windows.Forms.TextBox()
        Me.Style_Author = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.StyleList = New System.Windows.Forms.ListBox()
        Me.Tab_Interface = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.DateOrder = New System.Windows.Forms.ComboBox()
        Me.label11 = New System.Windows.Forms.Label()
        Me.BaseYear = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TopYear = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Evidence_AutoExpand = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.BG_Color2 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.BG_Color1 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DefaultDateFmt = New System.Windows.Forms.TextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.Tab_General.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Tab_Style.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Tab_Interface.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.TopYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(48, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 24)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Options"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Tab_General)
        Me.TabControl1.Controls.Add(Me.Tab_Style)
        Me.TabControl1.Controls.Add(Me.Tab_Interface)
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(0, 48)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(448, 280)
        Me.TabControl1.TabIndex = 9
        '
        'Tab_General
        '
        Me.Tab_General.BackColor = System.Drawing.SystemColors.Control
        Me.Tab_General.Controls.Add(Me.WarnVersion)
        Me.Tab_General.Controls.Add(Me.Autosave)
        Me.Tab_General.Controls.Add(Me.GroupBox1)
        Me.Tab_General.Controls.Add(Me.Button2)
        Me.Tab_General.Controls.Add(Me.HomeFolder)
        Me.Tab_General.Controls.Add(Me.Label2)
        Me.Tab_General.Location = New System.Drawing.Point(4, 22)
        Me.Tab_General.Name = "Tab_General"
        Me.Tab_General.Size = New System.Drawing.Size(440, 254)
        Me.Tab_General.TabIndex = 0
        Me.Tab_General.Text = "General"
        '
        'WarnVersion
        '
        Me.WarnVersion.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.WarnVersion.Location = New System.Drawing.Point(256, 208)
        Me.WarnVersion.Name = "WarnVersion"
        Me.WarnVersion.Size = New System.Drawing.Size(176, 24)
        Me.WarnVersion.TabIndex = 5
        Me.WarnVersion.Text = "Warn about version differences"
        Me.WarnVersion.UseVisualStyleBackColor = True
        '
        'Autosave
        '
        Me.Autosave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Autosave.Location = New System.Drawing.Point(8, 208)
        Me.Autosave.Name = "Autosave"
        Me.Autosave.Size = New System.Drawing.Size(232, 24)
        Me.Autosave.TabIndex = 4
        Me.Autosave.Text = "Autosave when opening from the Brief Tree"
        Me.Autosave.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Standards_Summary)
        Me.GroupBox1.Controls.Add(Me.Standards_Evidence)
        Me.GroupBox1.Controls.Add(Me.Standards_PageNumber)
        Me.GroupBox1.Controls.Add(Me.Standards_Flag)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_CredentialURL)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Credentials)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Authors)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Volume)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Publication)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Organization)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Date)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_URL)
        Me.GroupBox1.Controls.Add(Me.Standards_Source_Name)
        Me.GroupBox1.Controls.Add(Me.Standards_Category)
        Me.GroupBox1.Controls.Add(Me.Standards_Impact)
        Me.GroupBox1.Controls.Add(Me.Standards_Tag)
        Me.GroupBox1.Controls.Add(Me.Standards_Source)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 160)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Standards"
        '
        'Standards_Summary
        '
        Me.Standards_Summary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Summary.Location = New System.Drawing.Point(136, 40)
        Me.Standards_Summary.Name = "Standards_Summary"
        Me.Standards_Summary.Size = New System.Drawing.Size(136, 16)
        Me.Standards_Summary.TabIndex = 6
        Me.Standards_Summary.Text = "Require summary"
        '
        'Standards_Evidence
        '
        Me.Standards_Evidence.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Evidence.Location = New System.Drawing.Point(8, 64)
        Me.Standards_Evidence.Name = "Standards_Evidence"
        Me.Standards_Evidence.Size = New System.Drawing.Size(120, 16)
        Me.Standards_Evidence.TabIndex = 2
        Me.Standards_Evidence.Text = "Require evidence"
        '
        'Standards_PageNumber
        '
        Me.Standards_PageNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_PageNumber.Location = New System.Drawing.Point(136, 16)
        Me.Standards_PageNumber.Name = "Standards_PageNumber"
        Me.Standards_PageNumber.Size = New System.Drawing.Size(136, 16)
        Me.Standards_PageNumber.TabIndex = 5
        Me.Standards_PageNumber.Text = "Require page number"
        '
        'Standards_Flag
        '
        Me.Standards_Flag.Enabled = False
        Me.Standards_Flag.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Flag.Location = New System.Drawing.Point(8, 136)
        Me.Standards_Flag.Name = "Standards_Flag"
        Me.Standards_Flag.Size = New System.Drawing.Size(272, 16)
        Me.Standards_Flag.TabIndex = 16
        Me.Standards_Flag.Text = "Allow violations, but flag the evidence"
        '
        'Standards_Source_CredentialURL
        '
        Me.Standards_Source_CredentialURL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Source_CredentialURL.Location = New System.Drawing.Point(280, 136)
        Me.Standards_Source_CredentialURL.Name = "Standards_Source_CredentialURL"
        Me.Standards_Source_CredentialURL.Size = New System.Drawing.Size(136, 16)
        Me.Standards_Source_CredentialURL.TabIndex = 15
        Me.Standards_Source_CredentialURL.Text = "Require credentials URL"
        '
        'Standards_Source_Credentials
        '
        Me.Standards_Source_Credentials.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Source_Credentials.Location = New System.Drawing.Point(280, 112)
        Me.Standards_Source_Credentials.Name = "Standards_Source_Credentials"
        Me.Standards_Source_Credentials.Size = New System.Drawing.Size(120, 16)
        Me.Standards_Source_Credentials.TabIndex = 14
        Me.Standards_Source_Credentials.Text = "Require credentials"
        '
        'Standards_Source_Authors
        '
        Me.Standards_Source_Authors.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Source_Authors.Location = New System.Drawing.Point(280, 88)
        Me.Standards_Source_Authors.Name = "Standards_Source_Authors"
        Me.Standards_Source_Authors.Size = New System.Drawing.Size(120, 16)
        Me.Standards_Source_Authors.TabIndex = 13
        Me.Standards_Source_Authors.Text = "Require authors"
        '
        'Standards_Source_Volume
        '
        Me.Standards_Source_Volume.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Source_Volume.Location = New System.Drawing.Point(280, 64)
        Me.Standards_Source_Volume.Name = "Standards_Source_Volume"
        Me.Standards_Source_Volume.Size = New System.Drawing.Size(128, 16)
        Me.Standards_Source_Volume.TabIndex = 12
        Me.Standards_Source_Volume.Text = "Require volume/issue"
        '
        'Standards_Source_Publication
        '
        Me.Standards_Source_Publication.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Source_Publication.Location = New System.Drawing.Point(280, 40)
        Me.Standards_Source_Publication.Name = "Standards_Source_Publication"
        Me.Standards_Source_Publication.Size = New System.Drawing.Size(128, 16)
        Me.Standards_Source_Publication.TabIndex = 11
        Me.Standards_Source_Publication.Text = "Require publication"
        '
        'Standards_Source_Organization
        '
        Me.Standards_Source_Organization.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Source_Organization.Location = New System.Drawing.Point(280, 16)
        Me.Standards_Source_Organization.Name = "Standards_Source_Organization"
        Me.Standards_Source_Organization.Size = New System.Drawing.Size(120, 16)
        Me.Standards_Source_Organization.TabIndex = 10
        Me.Standards_Source_Organization.Text = "Require organization"
        '
        'Standards_Source_Date
        '
        Me.Standards_Source_Date.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Source_Date.Location = New System.Drawing.Point(136, 112)
        Me.Standards_Source_Date.Name = "Standards_Source_Date"
        Me.Standards_Source_Date.Size = New System.Drawing.Size(120, 16)
        Me.Standards_Source_Date.TabIndex = 9
        Me.Standards_Source_Date.Text = "Require source date"
        '
        'Standards_Source_URL
        '
        Me.Standards_Source_URL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Source_URL.Location = New System.Drawing.Point(136, 88)
        Me.Standards_Source_URL.Name = "Standards_Source_URL"
        Me.Standards_Source_URL.Size = New System.Drawing.Size(120, 16)
        Me.Standards_Source_URL.TabIndex = 8
        Me.Standards_Source_URL.Text = "Require source URL"
        '
        'Standards_Source_Name
        '
        Me.Standards_Source_Name.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Source_Name.Location = New System.Drawing.Point(136, 64)
        Me.Standards_Source_Name.Name = "Standards_Source_Name"
        Me.Standards_Source_Name.Size = New System.Drawing.Size(136, 16)
        Me.Standards_Source_Name.TabIndex = 7
        Me.Standards_Source_Name.Text = "Require source name"
        '
        'Standards_Category
        '
        Me.Standards_Category.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Category.Location = New System.Drawing.Point(8, 112)
        Me.Standards_Category.Name = "Standards_Category"
        Me.Standards_Category.Size = New System.Drawing.Size(120, 16)
        Me.Standards_Category.TabIndex = 4
        Me.Standards_Category.Text = "Require category"
        '
        'Standards_Impact
        '
        Me.Standards_Impact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Impact.Location = New System.Drawing.Point(8, 88)
        Me.Standards_Impact.Name = "Standards_Impact"
        Me.Standards_Impact.Size = New System.Drawing.Size(120, 16)
        Me.Standards_Impact.TabIndex = 3
        Me.Standards_Impact.Text = "Require impact"
        '
        'Standards_Tag
        '
        Me.Standards_Tag.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Tag.Location = New System.Drawing.Point(8, 40)
        Me.Standards_Tag.Name = "Standards_Tag"
        Me.Standards_Tag.Size = New System.Drawing.Size(120, 16)
        Me.Standards_Tag.TabIndex = 1
        Me.Standards_Tag.Text = "Require tag"
        '
        'Standards_Source
        '
        Me.Standards_Source.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Standards_Source.Location = New System.Drawing.Point(8, 16)
        Me.Standards_Source.Name = "Standards_Source"
        Me.Standards_Source.Size = New System.Drawing.Size(120, 16)
        Me.Standards_Source.TabIndex = 0
        Me.Standards_Source.Text = "Require source"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(360, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(72, 24)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Browse..."
        '
        'HomeFolder
        '
        Me.HomeFolder.Location = New System.Drawing.Point(80, 8)
        Me.HomeFolder.Name = "HomeFolder"
        Me.HomeFolder.Size = New System.Drawing.Size(272, 20)
        Me.HomeFolder.TabIndex = 1
        Me.HomeFolder.Text = "(unset)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Home folder:"
        '
        'Tab_Style
        '
        Me.Tab_Style.Controls.Add(Me.Button5)
        Me.Tab_Style.Controls.Add(Me.Button4)
        Me.Tab_Style.Controls.Add(Me.GroupBox2)
        Me.Tab_Style.Controls.Add(Me.StyleList)
        Me.Tab_Style.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Style.Name = "Tab_Style"
        Me.Tab_Style.Size = New System.Drawing.Size(440, 254)
        Me.Tab_Style.TabIndex = 1
        Me.Tab_Style.Text = "Style"
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(264, 224)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 24)
        Me.Button5.TabIndex = 3
        Me.Button5.Text = "New Style..."
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(352, 224)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 24)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "Edit Style..."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Style_Description)
        Me.GroupBox2.Controls.Add(Me.Style_Version)
        Me.GroupBox2.Controls.Add(Me.Style_Copyright)
        Me.GroupBox2.Controls.Add(Me.Style_Author)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(160, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(272, 208)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Style Details"
        '
        'Style_Description
        '
        Me.Style_Description.Location = New System.Drawing.Point(8, 112)
        Me.Style_Description.Multiline = True
        Me.Style_Description.Name = "Style_Description"
        Me.Style_Description.ReadOnly = True
        Me.Style_Description.Size = New System.Drawing.Size(256, 88)
        Me.Style_Description.TabIndex = 7
        Me.Style_Description.TabStop = False
        '
        'Style_Version
        '
        Me.Style_Version.Location = New System.Drawing.Point(64, 70)
        Me.Style_Version.Name = "Style_Version"
        Me.Style_Version.ReadOnly = True
        Me.Style_Version.Size = New System.Drawing.Size(200, 20)
        Me.Style_Version.TabIndex = 6
        Me.Style_Version.TabStop = False
        '
        'Style_Copyright
        '
        Me.Style_Copyright.Location = New System.Drawing.Point(64, 46)
        Me.Style_Copyright.Name = "Style_Copyright"
        Me.Style_Copyright.ReadOnly = True
        Me.Style_Copyright.Size = New System.Drawing.Size(200, 20)
        Me.Style_Copyright.TabIndex = 5
        Me.Style_Copyright.TabStop = False
        '
        'Style_Author
        '
        Me.Style_Author.Location = New System.Drawing.Point(64, 22)
        Me.Style_Author.Name = "Style_Author"
        Me.Style_Author.ReadOnly = True
        Me.Style_Author.Size = New System.Drawing.Size(200, 20)
        Me.Style_Author.TabIndex = 4
        Me.Style_Author.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Description:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Version:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Copyright:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Author:"
        '
        'StyleList
        '
        Me.StyleList.Location = New System.Drawing.Point(8, 14)
        Me.StyleList.Name = "StyleList"
        Me.StyleList.Size = New System.Drawing.Size(144, 199)
        Me.StyleList.TabIndex = 0
        '
        'Tab_Interface
        '
        Me.Tab_Interface.Controls.Add(Me.GroupBox5)
        Me.Tab_Interface.Controls.Add(Me.GroupBox4)
        Me.Tab_Interface.Controls.Add(Me.GroupBox3)
        Me.Tab_Interface.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Interface.Name = "Tab_Interface"
        Me.Tab_Interface.Size = New System.Drawing.Size(440, 254)
        Me.Tab_Interface.TabIndex = 2
        Me.Tab_Interface.Text = "Interface"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.DefaultDateFmt)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.DateOrder)
        Me.GroupBox5.Controls.Add(Me.label11)
        Me.GroupBox5.Controls.Add(Me.BaseYear)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.TopYear)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(424, 104)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Date Parser"
        '
        'DateOrder
        '
        Me.DateOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateOrder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DateOrder.FormattingEnabled = True
        Me.DateOrder.Items.AddRange(New Object() {"Month, Day, Year                                                                MDY", "Day, Month, Year                                                                DMY", "Year, Month, Day                                                                YMD"})
        Me.DateOrder.Location = New System.Drawing.Point(232, 40)
        Me.DateOrder.Name = "DateOrder"
        Me.DateOrder.Size = New System.Drawing.Size(184, 21)
        Me.DateOrder.TabIndex = 10
        '
        'label11
        '
        Me.label11.Location = New System.Drawing.Point(232, 20)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(184, 16)
        Me.label11.TabIndex = 9
        Me.label11.Text = "Where unknown, use the order..."
        '
        'BaseYear
        '
        Me.BaseYear.Location = New System.Drawing.Point(8, 40)
        Me.BaseYear.Name = "BaseYear"
        Me.BaseYear.ReadOnly = True
        Me.BaseYear.Size = New System.Drawing.Size(88, 20)
        Me.BaseYear.TabIndex = 8
        Me.BaseYear.Text = "1930"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(104, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 16)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "to"
        '
        'TopYear
        '
        Me.TopYear.Location = New System.Drawing.Point(128, 40)
        Me.TopYear.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TopYear.Name = "TopYear"
        Me.TopYear.Size = New System.Drawing.Size(88, 20)
        Me.TopYear.TabIndex = 7
        Me.TopYear.Value = New Decimal(New Integer() {2029, 0, 0, 0})
        AddHandler Me.TopYear.ValueChanged, AddressOf Me.TopYearValueChanged
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(200, 16)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Interpret two-digit years as from..."
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Evidence_AutoExpand)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(424, 40)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Evidence Editor"
        '
        'Evidence_AutoExpand
        '
        Me.Evidence_AutoExpand.Location = New System.Drawing.Point(8, 16)
        Me.Evidence_AutoExpand.Name = "Evidence_AutoExpand"
        Me.Evidence_AutoExpand.Size = New System.Drawing.Size(232, 16)
        Me.Evidence_AutoExpand.TabIndex = 0
        Me.Evidence_AutoExpand.Text = "Expand evidence editor window by default"
        Me.Evidence_AutoExpand.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button7)
        Me.GroupBox3.Controls.Add(Me.BG_Color2)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.BG_Color1)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(424, 48)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Evidence Chart"
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Location = New System.Drawing.Point(352, 16)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(64, 24)
        Me.Button7.TabIndex = 5
        Me.Button7.Text = "Change"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'BG_Color2
        '
        Me.BG_Color2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BG_Color2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BG_Color2.Location = New System.Drawing.Point(288, 16)
        Me.BG_Color2.Name = "BG_Color2"
        Me.BG_Color2.Size = New System.Drawing.Size(56, 24)
        Me.BG_Color2.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(216, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Row color 2:"
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(144, 16)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(64, 24)
        Me.Button6.TabIndex = 2
        Me.Button6.Text = "Change"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'BG_Color1
        '
        Me.BG_Color1.BackColor = System.Drawing.Color.White
        Me.BG_Color1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BG_Color1.Location = New System.Drawing.Point(80, 16)
        Me.BG_Color1.Name = "BG_Color1"
        Me.BG_Color1.Size = New System.Drawing.Size(56, 24)
        Me.BG_Color1.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Row color 1:"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(272, 336)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "OK"
        '
        'Button3
        '
        Me.Button3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(360, 336)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 24)
        Me.Button3.TabIndex = 11
        Me.Button3.Text = "Cancel"
        '
        'ColorDialog1
        '
        Me.ColorDialog1.Color = System.Drawing.Color.White
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 75)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(224, 16)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Default date formatting where unspecified:"
        '
        'DefaultDateFmt
        '
        Me.DefaultDateFmt.Location = New System.Drawing.Point(232, 72)
        Me.DefaultDateFmt.Name = "DefaultDateFmt"
        Me.DefaultDateFmt.Size = New System.Drawing.Size(184, 20)
        Me.DefaultDateFmt.TabIndex = 4
        '
        'Options
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Button3
        Me.ClientSize = New System.Drawing.Size(448, 366)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.Tab_General.ResumeLayout(False)
        Me.Tab_General.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Tab_Style.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Tab_Interface.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.TopYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Tab_General As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Style As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Interface As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HomeFolder As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Standards_Source As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Tag As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Impact As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Category As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_URL As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_Name As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_Organization As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_Date As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_Publication As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_Credentials As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Source_Authors As System.Windows.Forms.CheckBox
    Friend WithEvents Standards_Flag As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Style_Author As System.Windows.Forms.TextBox
    Friend WithEvents Style_Copyright As System.Windows.Forms.TextBox
    Friend WithEvents Style_Version As System.Windows.Forms.TextBox
    Friend WithEvents Style_Description As System.Windows.Forms.TextBox
    Friend WithEvents StyleList As System.Windows.Forms.ListBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Private Label12 As System.Windows.Forms.Label
    Friend DefaultDateFmt As System.Windows.Forms.TextBox
    Private label11 As System.Windows.Forms.Label
    Friend DateOrder As System.Windows.Forms.ComboBox
    Private Label9 As System.Windows.Forms.Label
    Friend TopYear As System.Windows.Forms.NumericUpDown
    Private Label10 As System.Windows.Forms.Label
    Friend BaseYear As System.Windows.Forms.TextBox
    Private GroupBox5 As System.Windows.Forms.GroupBox
    Friend Standards_Summary As System.Windows.Forms.CheckBox
    Friend Evidence_AutoExpand As System.Windows.Forms.CheckBox
    Private GroupBox4 As System.Windows.Forms.GroupBox
    Friend WarnVersion As System.Windows.Forms.CheckBox
    Friend Autosave As System.Windows.Forms.CheckBox
    Friend Standards_PageNumber As System.Windows.Forms.CheckBox
    Friend Standards_Evidence As System.Windows.Forms.CheckBox
    Friend BG_Color2 As System.Windows.Forms.Panel
    Private Label8 As System.Windows.Forms.Label
    Friend BG_Color1 As System.Windows.Forms.Panel
    Friend ColorDialog1 As System.Windows.Forms.ColorDialog
    Private Label7 As System.Windows.Forms.Label
    Private GroupBox3 As System.Windows.Forms.GroupBox
    Friend Standards_Source_Volume As System.Windows.Forms.CheckBox
    Friend Standards_Source_CredentialURL As System.Windows.Forms.CheckBox
    Private FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
