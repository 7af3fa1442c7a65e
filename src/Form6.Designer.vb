<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form6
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form6))
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Bold1 = New System.Windows.Forms.Button()
        Me.Italic1 = New System.Windows.Forms.Button()
        Me.Underline1 = New System.Windows.Forms.Button()
        Me.Strike1 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.DateOutStyle = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ScanDates = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 36)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(272, 100)
        Me.TextBox1.TabIndex = 1
        AddHandler Me.TextBox1.Leave, AddressOf Me.TextBox1_Leave
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Evidence"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Source"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(8, 168)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(272, 92)
        Me.TextBox2.TabIndex = 2
        AddHandler Me.TextBox2.Leave, AddressOf Me.TextBox2_Leave
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 276)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Author"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(8, 296)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(268, 20)
        Me.TextBox3.TabIndex = 3
        AddHandler Me.TextBox3.Leave, AddressOf Me.TextBox3_Leave
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(48, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 24)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Style Editor"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(120, 400)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 28
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        AddHandler Me.Button1.Click, AddressOf Me.Button1Click
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(208, 400)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 29
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        AddHandler Me.Button2.Click, AddressOf Me.Button2Click
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboBox1.Items.AddRange(New Object() {"[TAG]", "[SOURCE]", "[BODY]", "[CATEGORY]", "[QUALITY]", "[PAGE]", "[IMPACT]", "[SUMMARY]", "[EvidenceID]"})
        Me.ComboBox1.Location = New System.Drawing.Point(164, 12)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(116, 21)
        Me.ComboBox1.TabIndex = 4
        AddHandler Me.ComboBox1.SelectedIndexChanged, AddressOf Me.ComboBox1SelectedIndexChanged
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboBox2.Items.AddRange(New Object() {"[URL]", "[ARTICLENAME]", "[DATE]", "[ORGANIZATION]", "[PUBLICATION]", "[VOLUME]", "[AUTHORS]"})
        Me.ComboBox2.Location = New System.Drawing.Point(164, 144)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(116, 21)
        Me.ComboBox2.TabIndex = 5
        AddHandler Me.ComboBox2.SelectedIndexChanged, AddressOf Me.ComboBox2SelectedIndexChanged
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboBox3.Items.AddRange(New Object() {"[AUTHORNAME]", "[CREDENTIALS]", "[CREDURL]"})
        Me.ComboBox3.Location = New System.Drawing.Point(164, 272)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox3.TabIndex = 6
        AddHandler Me.ComboBox3.SelectedIndexChanged, AddressOf Me.ComboBox3SelectedIndexChanged
        '
        'Bold1
        '
        Me.Bold1.FlatAppearance.BorderSize = 0
        Me.Bold1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bold1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bold1.Location = New System.Drawing.Point(4, 398)
        Me.Bold1.Name = "Bold1"
        Me.Bold1.Size = New System.Drawing.Size(24, 24)
        Me.Bold1.TabIndex = 7
        Me.Bold1.Text = "B"
        Me.ToolTip1.SetToolTip(Me.Bold1, "Bold")
        Me.Bold1.UseVisualStyleBackColor = True
        AddHandler Me.Bold1.Click, AddressOf Me.Bold1Click
        '
        'Italic1
        '
        Me.Italic1.FlatAppearance.BorderSize = 0
        Me.Italic1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Italic1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Italic1.Location = New System.Drawing.Point(28, 398)
        Me.Italic1.Name = "Italic1"
        Me.Italic1.Size = New System.Drawing.Size(24, 24)
        Me.Italic1.TabIndex = 8
        Me.Italic1.Text = "I"
        Me.ToolTip1.SetToolTip(Me.Italic1, "Italic")
        Me.Italic1.UseVisualStyleBackColor = True
        AddHandler Me.Italic1.Click, AddressOf Me.Italic1Click
        '
        'Underline1
        '
        Me.Underline1.FlatAppearance.BorderSize = 0
        Me.Underline1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Underline1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Underline1.Location = New System.Drawing.Point(52, 398)
        Me.Underline1.Name = "Underline1"
        Me.Underline1.Size = New System.Drawing.Size(24, 24)
        Me.Underline1.TabIndex = 9
        Me.Underline1.Text = "U"
        Me.ToolTip1.SetToolTip(Me.Underline1, "Underline")
        Me.Underline1.UseVisualStyleBackColor = True
        AddHandler Me.Underline1.Click, AddressOf Me.Underline1Click
        '
        'Strike1
        '
        Me.Strike1.FlatAppearance.BorderSize = 0
        Me.Strike1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Strike1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Strikeout, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Strike1.Location = New System.Drawing.Point(76, 398)
        Me.Strike1.Name = "Strike1"
        Me.Strike1.Size = New System.Drawing.Size(24, 24)
        Me.Strike1.TabIndex = 10
        Me.Strike1.Text = "S"
        Me.ToolTip1.SetToolTip(Me.Strike1, "Strikeout")
        Me.Strike1.UseVisualStyleBackColor = True
        AddHandler Me.Strike1.Click, AddressOf Me.Strike1Click
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.TextBox5)
        Me.TabPage1.Controls.Add(Me.TextBox8)
        Me.TabPage1.Controls.Add(Me.TextBox6)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.TextBox7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(288, 326)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Style"
        Me.ToolTip1.SetToolTip(Me.TabPage1, "Contains basic information about the style.")
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Title"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(64, 8)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(216, 20)
        Me.TextBox4.TabIndex = 28
        AddHandler Me.TextBox4.Leave, AddressOf Me.TextBox4_Leave
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 16)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Author"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 16)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Description"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(64, 38)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(216, 20)
        Me.TextBox5.TabIndex = 20
        AddHandler Me.TextBox5.Leave, AddressOf Me.TextBox5_Leave
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(8, 152)
        Me.TextBox8.Multiline = True
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(272, 168)
        Me.TextBox8.TabIndex = 26
        AddHandler Me.TextBox8.Leave, AddressOf Me.TextBox8_Leave
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(64, 70)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(216, 20)
        Me.TextBox6.TabIndex = 22
        AddHandler Me.TextBox6.Leave, AddressOf Me.TextBox6_Leave
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Version"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Copyright"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(64, 102)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(216, 20)
        Me.TextBox7.TabIndex = 24
        AddHandler Me.TextBox7.Leave, AddressOf Me.TextBox7_Leave
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TextBox1)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.TextBox2)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.TextBox3)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.ComboBox1)
        Me.TabPage2.Controls.Add(Me.ComboBox2)
        Me.TabPage2.Controls.Add(Me.ComboBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(288, 326)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Evidence"
        Me.ToolTip1.SetToolTip(Me.TabPage2, "Contains the style data for the evidence blocks.")
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ComboBox7)
        Me.TabPage3.Controls.Add(Me.TextBox14)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.ComboBox8)
        Me.TabPage3.Controls.Add(Me.TextBox13)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.ComboBox9)
        Me.TabPage3.Controls.Add(Me.TextBox12)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.TextBox11)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.ComboBox6)
        Me.TabPage3.Controls.Add(Me.TextBox10)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.ComboBox5)
        Me.TabPage3.Controls.Add(Me.TextBox9)
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Controls.Add(Me.ComboBox4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(288, 326)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Section"
        Me.ToolTip1.SetToolTip(Me.TabPage3, "Contains style data for headers, footers, sections, etc.")
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboBox7.Items.AddRange(New Object() {"[BRIEFNAME]", "[AUTHOR]", "[CLUB]", "[MODIFYDATE]", "[PAGENUMBER]"})
        Me.ComboBox7.Location = New System.Drawing.Point(164, 136)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(116, 21)
        Me.ComboBox7.TabIndex = 25
        AddHandler Me.ComboBox7.SelectedIndexChanged, AddressOf Me.ComboBox7SelectedIndexChanged
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(8, 288)
        Me.TextBox14.Multiline = True
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(272, 32)
        Me.TextBox14.TabIndex = 23
        AddHandler Me.TextBox14.Leave, AddressOf Me.TextBox14_Leave
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 268)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 16)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "Section End"
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboBox8.Items.AddRange(New Object() {"[NAME]", "[UNAME]"})
        Me.ComboBox8.Location = New System.Drawing.Point(164, 200)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(116, 21)
        Me.ComboBox8.TabIndex = 24
        AddHandler Me.ComboBox8.SelectedIndexChanged, AddressOf Me.ComboBox8SelectedIndexChanged
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(8, 224)
        Me.TextBox13.Multiline = True
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(272, 32)
        Me.TextBox13.TabIndex = 20
        AddHandler Me.TextBox13.Leave, AddressOf Me.TextBox13_Leave
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 204)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "Section Start"
        '
        'ComboBox9
        '
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboBox9.Items.AddRange(New Object() {"[NAME]", "[UNAME]"})
        Me.ComboBox9.Location = New System.Drawing.Point(164, 264)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(116, 21)
        Me.ComboBox9.TabIndex = 21
        AddHandler Me.ComboBox9.SelectedIndexChanged, AddressOf Me.ComboBox9SelectedIndexChanged
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(8, 160)
        Me.TextBox12.Multiline = True
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(272, 32)
        Me.TextBox12.TabIndex = 17
        AddHandler Me.TextBox12.Leave, AddressOf Me.TextBox12_Leave
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 140)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 16)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "Document End"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(8, 96)
        Me.TextBox11.Multiline = True
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(272, 32)
        Me.TextBox11.TabIndex = 14
        AddHandler Me.TextBox11.Leave, AddressOf Me.TextBox11_Leave
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 76)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Document Start"
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboBox6.Items.AddRange(New Object() {"[BRIEFNAME]", "[AUTHOR]", "[CLUB]", "[MODIFYDATE]", "[PAGENUMBER]"})
        Me.ComboBox6.Location = New System.Drawing.Point(164, 72)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(116, 21)
        Me.ComboBox6.TabIndex = 15
        AddHandler Me.ComboBox6.SelectedIndexChanged, AddressOf Me.ComboBox6SelectedIndexChanged
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(56, 40)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(136, 20)
        Me.TextBox10.TabIndex = 10
        AddHandler Me.TextBox10.Leave, AddressOf Me.TextBox10_Leave
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 42)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 16)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Footer"
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboBox5.Items.AddRange(New Object() {"[BRIEFNAME]", "[AUTHOR]", "[CLUB]", "[MODIFYDATE]", "[PAGENUMBER]"})
        Me.ComboBox5.Location = New System.Drawing.Point(200, 40)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox5.TabIndex = 12
        AddHandler Me.ComboBox5.SelectedIndexChanged, AddressOf Me.ComboBox5SelectedIndexChanged
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(56, 8)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(136, 20)
        Me.TextBox9.TabIndex = 7
        AddHandler Me.TextBox9.Leave, AddressOf Me.TextBox9_Leave
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 16)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Header"
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboBox4.Items.AddRange(New Object() {"[BRIEFNAME]", "[AUTHOR]", "[CLUB]", "[MODIFYDATE]", "[PAGENUMBER]"})
        Me.ComboBox4.Location = New System.Drawing.Point(200, 8)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox4.TabIndex = 9
        AddHandler Me.ComboBox4.SelectedIndexChanged, AddressOf Me.ComboBox4SelectedIndexChanged
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(0, 40)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(296, 352)
        Me.TabControl1.TabIndex = 30
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.DateOutStyle)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.ScanDates)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(288, 326)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Special"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'DateOutStyle
        '
        Me.DateOutStyle.Location = New System.Drawing.Point(120, 32)
        Me.DateOutStyle.Name = "DateOutStyle"
        Me.DateOutStyle.Size = New System.Drawing.Size(160, 20)
        Me.DateOutStyle.TabIndex = 12
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 34)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(112, 16)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "Output date format:"
        '
        'ScanDates
        '
        Me.ScanDates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ScanDates.Location = New System.Drawing.Point(8, 8)
        Me.ScanDates.Name = "ScanDates"
        Me.ScanDates.Size = New System.Drawing.Size(272, 16)
        Me.ScanDates.TabIndex = 0
        Me.ScanDates.Text = "Munch dates for consistent output"
        Me.ScanDates.UseVisualStyleBackColor = True
        '
        'Form6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(296, 432)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Bold1)
        Me.Controls.Add(Me.Underline1)
        Me.Controls.Add(Me.Italic1)
        Me.Controls.Add(Me.Strike1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form6"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Style Editor"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    Friend ScanDates As System.Windows.Forms.CheckBox
    Private Label16 As System.Windows.Forms.Label
    Friend DateOutStyle As System.Windows.Forms.TextBox
    Private TabPage4 As System.Windows.Forms.TabPage
    Private ComboBox5 As System.Windows.Forms.ComboBox
    Friend Label11 As System.Windows.Forms.Label
    Friend TextBox10 As System.Windows.Forms.TextBox
    Private ComboBox6 As System.Windows.Forms.ComboBox
    Friend Label12 As System.Windows.Forms.Label
    Friend TextBox11 As System.Windows.Forms.TextBox
    Friend Label13 As System.Windows.Forms.Label
    Friend TextBox12 As System.Windows.Forms.TextBox
    Private ComboBox9 As System.Windows.Forms.ComboBox
    Friend Label15 As System.Windows.Forms.Label
    Friend TextBox14 As System.Windows.Forms.TextBox
    Private ComboBox8 As System.Windows.Forms.ComboBox
    Friend Label14 As System.Windows.Forms.Label
    Friend TextBox13 As System.Windows.Forms.TextBox
    Private ComboBox7 As System.Windows.Forms.ComboBox
    Friend TextBox9 As System.Windows.Forms.TextBox
    Friend Label10 As System.Windows.Forms.Label
    Private ComboBox4 As System.Windows.Forms.ComboBox
    Private TabPage3 As System.Windows.Forms.TabPage
    Private TabControl1 As System.Windows.Forms.TabControl
    Private TabPage2 As System.Windows.Forms.TabPage
    Private TabPage1 As System.Windows.Forms.TabPage
    Friend TextBox8 As System.Windows.Forms.TextBox
    Friend Label9 As System.Windows.Forms.Label
    Friend TextBox7 As System.Windows.Forms.TextBox
    Friend Label8 As System.Windows.Forms.Label
    Friend TextBox6 As System.Windows.Forms.TextBox
    Friend Label7 As System.Windows.Forms.Label
    Friend Label6 As System.Windows.Forms.Label
    Friend TextBox5 As System.Windows.Forms.TextBox
    Friend Label5 As System.Windows.Forms.Label
    Friend TextBox4 As System.Windows.Forms.TextBox
    Friend Strike1 As System.Windows.Forms.Button
    Friend Underline1 As System.Windows.Forms.Button
    Friend Italic1 As System.Windows.Forms.Button
    Private ToolTip1 As System.Windows.Forms.ToolTip
    Friend Bold1 As System.Windows.Forms.Button
    Private ComboBox3 As System.Windows.Forms.ComboBox
    Private ComboBox2 As System.Windows.Forms.ComboBox
    Private ComboBox1 As System.Windows.Forms.ComboBox
    Private Button2 As System.Windows.Forms.Button
    Private Button1 As System.Windows.Forms.Button
    Friend Label4 As System.Windows.Forms.Label
    Friend PictureBox1 As System.Windows.Forms.PictureBox
    Friend TextBox3 As System.Windows.Forms.TextBox
    Friend Label3 As System.Windows.Forms.Label
    Friend TextBox2 As System.Windows.Forms.TextBox
    Friend Label2 As System.Windows.Forms.Label
    Friend Label1 As System.Windows.Forms.Label
    Friend TextBox1 As System.Windows.Forms.TextBox
End Class
