Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.TabTextBox = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PageSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddScaleToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddMeasureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveTablatureDividerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddWhiteSpaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StringsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BassToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FourToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FiveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SixToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SevenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EightToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TwelveToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuitarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SixToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SevenToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TwelveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FourStringBTextBox = New System.Windows.Forms.TextBox()
        Me.PipeTxtBox = New System.Windows.Forms.TextBox()
        Me.StringsLbl = New System.Windows.Forms.Label()
        Me.SixStringGTextBox = New System.Windows.Forms.TextBox()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SpaceTextBox = New System.Windows.Forms.TextBox()
        Me.LineTextBox = New System.Windows.Forms.TextBox()
        Me.ChangeLbl = New System.Windows.Forms.Label()
        Me.DashTxtBox = New System.Windows.Forms.TextBox()
        Me.FiveStringBTextBox = New System.Windows.Forms.TextBox()
        Me.SevenStringGTextBox = New System.Windows.Forms.TextBox()
        Me.TwelveStringGTextBox = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FileNameLbl = New System.Windows.Forms.Label()
        Me.StringNumTextBox = New System.Windows.Forms.TextBox()
        Me.btnAltPlay = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.EightStringGTextBox = New System.Windows.Forms.TextBox()
        Me.TwelveStringBTextBox = New System.Windows.Forms.TextBox()
        Me.EightStringBTextBox = New System.Windows.Forms.TextBox()
        Me.SevenStringBTextBox = New System.Windows.Forms.TextBox()
        Me.SixStringBTextBox = New System.Windows.Forms.TextBox()
        Me.TextBoxSpace = New System.Windows.Forms.TextBox()
        Me.VerTextBox = New System.Windows.Forms.TextBox()
        Me.FixStaffTextBox = New System.Windows.Forms.TextBox()
        Me.BassNotesTextBox = New System.Windows.Forms.TextBox()
        Me.GuitarNotesTextBox = New System.Windows.Forms.TextBox()
        Me.TempTextBox = New System.Windows.Forms.TextBox()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabTextBox
        '
        Me.TabTextBox.AcceptsReturn = True
        Me.TabTextBox.AcceptsTab = True
        Me.TabTextBox.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabTextBox.Location = New System.Drawing.Point(12, 37)
        Me.TabTextBox.Multiline = True
        Me.TabTextBox.Name = "TabTextBox"
        Me.TabTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TabTextBox.Size = New System.Drawing.Size(555, 461)
        Me.TabTextBox.TabIndex = 0
        Me.TabTextBox.WordWrap = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.StringsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(576, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.PageSetupToolStripMenuItem, Me.PrintToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As"
        '
        'PageSetupToolStripMenuItem
        '
        Me.PageSetupToolStripMenuItem.Name = "PageSetupToolStripMenuItem"
        Me.PageSetupToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.PageSetupToolStripMenuItem.Text = "Page Setup"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectAllToolStripMenuItem, Me.CopyToolStripMenuItem, Me.AddScaleToolStripMenuItem1, Me.AddMeasureToolStripMenuItem, Me.RemoveTablatureDividerToolStripMenuItem, Me.AddWhiteSpaceToolStripMenuItem, Me.RemoveLineToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'AddScaleToolStripMenuItem1
        '
        Me.AddScaleToolStripMenuItem1.Name = "AddScaleToolStripMenuItem1"
        Me.AddScaleToolStripMenuItem1.Size = New System.Drawing.Size(188, 22)
        Me.AddScaleToolStripMenuItem1.Text = "Add Tablature Staff"
        '
        'AddMeasureToolStripMenuItem
        '
        Me.AddMeasureToolStripMenuItem.Name = "AddMeasureToolStripMenuItem"
        Me.AddMeasureToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.AddMeasureToolStripMenuItem.Text = "Add Tablature Divider"
        '
        'RemoveTablatureDividerToolStripMenuItem
        '
        Me.RemoveTablatureDividerToolStripMenuItem.Name = "RemoveTablatureDividerToolStripMenuItem"
        Me.RemoveTablatureDividerToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.RemoveTablatureDividerToolStripMenuItem.Text = "Remove Divider"
        '
        'AddWhiteSpaceToolStripMenuItem
        '
        Me.AddWhiteSpaceToolStripMenuItem.Name = "AddWhiteSpaceToolStripMenuItem"
        Me.AddWhiteSpaceToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.AddWhiteSpaceToolStripMenuItem.Text = "Add Blank Lines"
        '
        'RemoveLineToolStripMenuItem
        '
        Me.RemoveLineToolStripMenuItem.Name = "RemoveLineToolStripMenuItem"
        Me.RemoveLineToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.RemoveLineToolStripMenuItem.Text = "Remove Line"
        '
        'StringsToolStripMenuItem
        '
        Me.StringsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BassToolStripMenuItem, Me.GuitarToolStripMenuItem})
        Me.StringsToolStripMenuItem.Name = "StringsToolStripMenuItem"
        Me.StringsToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.StringsToolStripMenuItem.Text = "Strings"
        '
        'BassToolStripMenuItem
        '
        Me.BassToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FourToolStripMenuItem1, Me.FiveToolStripMenuItem1, Me.SixToolStripMenuItem1, Me.SevenToolStripMenuItem1, Me.EightToolStripMenuItem1, Me.TwelveToolStripMenuItem2})
        Me.BassToolStripMenuItem.Name = "BassToolStripMenuItem"
        Me.BassToolStripMenuItem.Size = New System.Drawing.Size(106, 22)
        Me.BassToolStripMenuItem.Text = "Bass"
        '
        'FourToolStripMenuItem1
        '
        Me.FourToolStripMenuItem1.CheckOnClick = True
        Me.FourToolStripMenuItem1.Name = "FourToolStripMenuItem1"
        Me.FourToolStripMenuItem1.Size = New System.Drawing.Size(110, 22)
        Me.FourToolStripMenuItem1.Text = "Four"
        '
        'FiveToolStripMenuItem1
        '
        Me.FiveToolStripMenuItem1.CheckOnClick = True
        Me.FiveToolStripMenuItem1.Name = "FiveToolStripMenuItem1"
        Me.FiveToolStripMenuItem1.Size = New System.Drawing.Size(110, 22)
        Me.FiveToolStripMenuItem1.Text = "Five"
        '
        'SixToolStripMenuItem1
        '
        Me.SixToolStripMenuItem1.CheckOnClick = True
        Me.SixToolStripMenuItem1.Name = "SixToolStripMenuItem1"
        Me.SixToolStripMenuItem1.Size = New System.Drawing.Size(110, 22)
        Me.SixToolStripMenuItem1.Text = "Six"
        '
        'SevenToolStripMenuItem1
        '
        Me.SevenToolStripMenuItem1.CheckOnClick = True
        Me.SevenToolStripMenuItem1.Name = "SevenToolStripMenuItem1"
        Me.SevenToolStripMenuItem1.Size = New System.Drawing.Size(110, 22)
        Me.SevenToolStripMenuItem1.Text = "Seven"
        '
        'EightToolStripMenuItem1
        '
        Me.EightToolStripMenuItem1.CheckOnClick = True
        Me.EightToolStripMenuItem1.Name = "EightToolStripMenuItem1"
        Me.EightToolStripMenuItem1.Size = New System.Drawing.Size(110, 22)
        Me.EightToolStripMenuItem1.Text = "Eight"
        '
        'TwelveToolStripMenuItem2
        '
        Me.TwelveToolStripMenuItem2.CheckOnClick = True
        Me.TwelveToolStripMenuItem2.Name = "TwelveToolStripMenuItem2"
        Me.TwelveToolStripMenuItem2.Size = New System.Drawing.Size(110, 22)
        Me.TwelveToolStripMenuItem2.Text = "Twelve"
        '
        'GuitarToolStripMenuItem
        '
        Me.GuitarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SixToolStripMenuItem2, Me.SevenToolStripMenuItem2, Me.EightToolStripMenuItem, Me.TwelveToolStripMenuItem1})
        Me.GuitarToolStripMenuItem.Name = "GuitarToolStripMenuItem"
        Me.GuitarToolStripMenuItem.Size = New System.Drawing.Size(106, 22)
        Me.GuitarToolStripMenuItem.Text = "Guitar"
        '
        'SixToolStripMenuItem2
        '
        Me.SixToolStripMenuItem2.CheckOnClick = True
        Me.SixToolStripMenuItem2.Name = "SixToolStripMenuItem2"
        Me.SixToolStripMenuItem2.Size = New System.Drawing.Size(110, 22)
        Me.SixToolStripMenuItem2.Text = "Six"
        '
        'SevenToolStripMenuItem2
        '
        Me.SevenToolStripMenuItem2.CheckOnClick = True
        Me.SevenToolStripMenuItem2.Name = "SevenToolStripMenuItem2"
        Me.SevenToolStripMenuItem2.Size = New System.Drawing.Size(110, 22)
        Me.SevenToolStripMenuItem2.Text = "Seven"
        '
        'EightToolStripMenuItem
        '
        Me.EightToolStripMenuItem.CheckOnClick = True
        Me.EightToolStripMenuItem.Name = "EightToolStripMenuItem"
        Me.EightToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.EightToolStripMenuItem.Text = "Eight"
        '
        'TwelveToolStripMenuItem1
        '
        Me.TwelveToolStripMenuItem1.CheckOnClick = True
        Me.TwelveToolStripMenuItem1.Name = "TwelveToolStripMenuItem1"
        Me.TwelveToolStripMenuItem1.Size = New System.Drawing.Size(110, 22)
        Me.TwelveToolStripMenuItem1.Text = "Twelve"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.AboutToolStripMenuItem, Me.RegisterToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.HelpToolStripMenuItem1.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.RegisterToolStripMenuItem.Text = "Register"
        '
        'FourStringBTextBox
        '
        Me.FourStringBTextBox.Enabled = False
        Me.FourStringBTextBox.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FourStringBTextBox.Location = New System.Drawing.Point(33, 209)
        Me.FourStringBTextBox.Multiline = True
        Me.FourStringBTextBox.Name = "FourStringBTextBox"
        Me.FourStringBTextBox.Size = New System.Drawing.Size(536, 109)
        Me.FourStringBTextBox.TabIndex = 3
        Me.FourStringBTextBox.Text = resources.GetString("FourStringBTextBox.Text")
        Me.FourStringBTextBox.Visible = False
        '
        'PipeTxtBox
        '
        Me.PipeTxtBox.Enabled = False
        Me.PipeTxtBox.Location = New System.Drawing.Point(33, 324)
        Me.PipeTxtBox.Multiline = True
        Me.PipeTxtBox.Name = "PipeTxtBox"
        Me.PipeTxtBox.Size = New System.Drawing.Size(38, 22)
        Me.PipeTxtBox.TabIndex = 4
        Me.PipeTxtBox.Text = "|"
        Me.PipeTxtBox.Visible = False
        '
        'StringsLbl
        '
        Me.StringsLbl.AutoSize = True
        Me.StringsLbl.Location = New System.Drawing.Point(285, 11)
        Me.StringsLbl.Name = "StringsLbl"
        Me.StringsLbl.Size = New System.Drawing.Size(13, 13)
        Me.StringsLbl.TabIndex = 5
        Me.StringsLbl.Text = "6"
        Me.StringsLbl.Visible = False
        '
        'SixStringGTextBox
        '
        Me.SixStringGTextBox.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SixStringGTextBox.Location = New System.Drawing.Point(33, 58)
        Me.SixStringGTextBox.Multiline = True
        Me.SixStringGTextBox.Name = "SixStringGTextBox"
        Me.SixStringGTextBox.Size = New System.Drawing.Size(536, 145)
        Me.SixStringGTextBox.TabIndex = 6
        Me.SixStringGTextBox.Text = resources.GetString("SixStringGTextBox.Text")
        Me.SixStringGTextBox.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'SpaceTextBox
        '
        Me.SpaceTextBox.Location = New System.Drawing.Point(33, 364)
        Me.SpaceTextBox.Multiline = True
        Me.SpaceTextBox.Name = "SpaceTextBox"
        Me.SpaceTextBox.Size = New System.Drawing.Size(536, 97)
        Me.SpaceTextBox.TabIndex = 10
        Me.SpaceTextBox.Text = "                                                                           " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.SpaceTextBox.Visible = False
        '
        'LineTextBox
        '
        Me.LineTextBox.Location = New System.Drawing.Point(33, 467)
        Me.LineTextBox.Multiline = True
        Me.LineTextBox.Name = "LineTextBox"
        Me.LineTextBox.Size = New System.Drawing.Size(536, 20)
        Me.LineTextBox.TabIndex = 11
        Me.LineTextBox.Text = "                                                                           " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.LineTextBox.Visible = False
        '
        'ChangeLbl
        '
        Me.ChangeLbl.AutoSize = True
        Me.ChangeLbl.Location = New System.Drawing.Point(304, 11)
        Me.ChangeLbl.Name = "ChangeLbl"
        Me.ChangeLbl.Size = New System.Drawing.Size(13, 13)
        Me.ChangeLbl.TabIndex = 12
        Me.ChangeLbl.Text = "0"
        Me.ChangeLbl.Visible = False
        '
        'DashTxtBox
        '
        Me.DashTxtBox.Location = New System.Drawing.Point(117, 325)
        Me.DashTxtBox.Name = "DashTxtBox"
        Me.DashTxtBox.Size = New System.Drawing.Size(45, 20)
        Me.DashTxtBox.TabIndex = 13
        Me.DashTxtBox.Text = "-"
        Me.DashTxtBox.Visible = False
        '
        'FiveStringBTextBox
        '
        Me.FiveStringBTextBox.Font = New System.Drawing.Font("Consolas", 9.75!)
        Me.FiveStringBTextBox.Location = New System.Drawing.Point(33, 152)
        Me.FiveStringBTextBox.Multiline = True
        Me.FiveStringBTextBox.Name = "FiveStringBTextBox"
        Me.FiveStringBTextBox.Size = New System.Drawing.Size(536, 135)
        Me.FiveStringBTextBox.TabIndex = 14
        Me.FiveStringBTextBox.Text = resources.GetString("FiveStringBTextBox.Text")
        Me.FiveStringBTextBox.Visible = False
        '
        'SevenStringGTextBox
        '
        Me.SevenStringGTextBox.Font = New System.Drawing.Font("Consolas", 9.75!)
        Me.SevenStringGTextBox.Location = New System.Drawing.Point(33, 209)
        Me.SevenStringGTextBox.Multiline = True
        Me.SevenStringGTextBox.Name = "SevenStringGTextBox"
        Me.SevenStringGTextBox.Size = New System.Drawing.Size(536, 165)
        Me.SevenStringGTextBox.TabIndex = 15
        Me.SevenStringGTextBox.Text = resources.GetString("SevenStringGTextBox.Text")
        Me.SevenStringGTextBox.Visible = False
        '
        'TwelveStringGTextBox
        '
        Me.TwelveStringGTextBox.Font = New System.Drawing.Font("Consolas", 9.75!)
        Me.TwelveStringGTextBox.Location = New System.Drawing.Point(33, 52)
        Me.TwelveStringGTextBox.Multiline = True
        Me.TwelveStringGTextBox.Name = "TwelveStringGTextBox"
        Me.TwelveStringGTextBox.Size = New System.Drawing.Size(549, 294)
        Me.TwelveStringGTextBox.TabIndex = 16
        Me.TwelveStringGTextBox.Text = resources.GetString("TwelveStringGTextBox.Text")
        Me.TwelveStringGTextBox.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'FileNameLbl
        '
        Me.FileNameLbl.AutoSize = True
        Me.FileNameLbl.Location = New System.Drawing.Point(323, 11)
        Me.FileNameLbl.Name = "FileNameLbl"
        Me.FileNameLbl.Size = New System.Drawing.Size(0, 13)
        Me.FileNameLbl.TabIndex = 18
        Me.FileNameLbl.Visible = False
        '
        'StringNumTextBox
        '
        Me.StringNumTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.StringNumTextBox.CausesValidation = False
        Me.StringNumTextBox.Location = New System.Drawing.Point(300, 413)
        Me.StringNumTextBox.Name = "StringNumTextBox"
        Me.StringNumTextBox.Size = New System.Drawing.Size(17, 13)
        Me.StringNumTextBox.TabIndex = 19
        Me.StringNumTextBox.TabStop = False
        Me.StringNumTextBox.Visible = False
        '
        'btnAltPlay
        '
        Me.btnAltPlay.Location = New System.Drawing.Point(193, 519)
        Me.btnAltPlay.Name = "btnAltPlay"
        Me.btnAltPlay.Size = New System.Drawing.Size(75, 23)
        Me.btnAltPlay.TabIndex = 21
        Me.btnAltPlay.Text = "Play"
        Me.btnAltPlay.UseVisualStyleBackColor = True
        Me.btnAltPlay.Visible = False
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(343, 519)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(75, 23)
        Me.btnStop.TabIndex = 22
        Me.btnStop.Text = "Stop"
        Me.btnStop.UseVisualStyleBackColor = True
        Me.btnStop.Visible = False
        '
        'EightStringGTextBox
        '
        Me.EightStringGTextBox.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EightStringGTextBox.Location = New System.Drawing.Point(33, 109)
        Me.EightStringGTextBox.Multiline = True
        Me.EightStringGTextBox.Name = "EightStringGTextBox"
        Me.EightStringGTextBox.Size = New System.Drawing.Size(549, 298)
        Me.EightStringGTextBox.TabIndex = 23
        Me.EightStringGTextBox.Text = resources.GetString("EightStringGTextBox.Text")
        Me.EightStringGTextBox.Visible = False
        '
        'TwelveStringBTextBox
        '
        Me.TwelveStringBTextBox.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TwelveStringBTextBox.Location = New System.Drawing.Point(33, 50)
        Me.TwelveStringBTextBox.Multiline = True
        Me.TwelveStringBTextBox.Name = "TwelveStringBTextBox"
        Me.TwelveStringBTextBox.Size = New System.Drawing.Size(549, 324)
        Me.TwelveStringBTextBox.TabIndex = 24
        Me.TwelveStringBTextBox.Text = resources.GetString("TwelveStringBTextBox.Text")
        Me.TwelveStringBTextBox.Visible = False
        '
        'EightStringBTextBox
        '
        Me.EightStringBTextBox.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EightStringBTextBox.Location = New System.Drawing.Point(12, 82)
        Me.EightStringBTextBox.Multiline = True
        Me.EightStringBTextBox.Name = "EightStringBTextBox"
        Me.EightStringBTextBox.Size = New System.Drawing.Size(570, 344)
        Me.EightStringBTextBox.TabIndex = 25
        Me.EightStringBTextBox.Text = resources.GetString("EightStringBTextBox.Text")
        Me.EightStringBTextBox.Visible = False
        '
        'SevenStringBTextBox
        '
        Me.SevenStringBTextBox.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SevenStringBTextBox.Location = New System.Drawing.Point(23, 52)
        Me.SevenStringBTextBox.Multiline = True
        Me.SevenStringBTextBox.Name = "SevenStringBTextBox"
        Me.SevenStringBTextBox.Size = New System.Drawing.Size(559, 293)
        Me.SevenStringBTextBox.TabIndex = 26
        Me.SevenStringBTextBox.Text = resources.GetString("SevenStringBTextBox.Text")
        Me.SevenStringBTextBox.Visible = False
        '
        'SixStringBTextBox
        '
        Me.SixStringBTextBox.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SixStringBTextBox.Location = New System.Drawing.Point(23, 58)
        Me.SixStringBTextBox.Multiline = True
        Me.SixStringBTextBox.Name = "SixStringBTextBox"
        Me.SixStringBTextBox.Size = New System.Drawing.Size(559, 360)
        Me.SixStringBTextBox.TabIndex = 27
        Me.SixStringBTextBox.Text = resources.GetString("SixStringBTextBox.Text")
        Me.SixStringBTextBox.Visible = False
        '
        'TextBoxSpace
        '
        Me.TextBoxSpace.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxSpace.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.TextBoxSpace.Location = New System.Drawing.Point(183, 239)
        Me.TextBoxSpace.Name = "TextBoxSpace"
        Me.TextBoxSpace.Size = New System.Drawing.Size(100, 23)
        Me.TextBoxSpace.TabIndex = 28
        Me.TextBoxSpace.Text = "  "
        Me.TextBoxSpace.Visible = False
        Me.TextBoxSpace.WordWrap = False
        '
        'VerTextBox
        '
        Me.VerTextBox.Location = New System.Drawing.Point(450, 522)
        Me.VerTextBox.Name = "VerTextBox"
        Me.VerTextBox.Size = New System.Drawing.Size(100, 20)
        Me.VerTextBox.TabIndex = 29
        Me.VerTextBox.Visible = False
        '
        'FixStaffTextBox
        '
        Me.FixStaffTextBox.Location = New System.Drawing.Point(183, 195)
        Me.FixStaffTextBox.Name = "FixStaffTextBox"
        Me.FixStaffTextBox.Size = New System.Drawing.Size(100, 20)
        Me.FixStaffTextBox.TabIndex = 30
        Me.FixStaffTextBox.Text = "  |"
        Me.FixStaffTextBox.Visible = False
        '
        'BassNotesTextBox
        '
        Me.BassNotesTextBox.Location = New System.Drawing.Point(183, 284)
        Me.BassNotesTextBox.Name = "BassNotesTextBox"
        Me.BassNotesTextBox.Size = New System.Drawing.Size(100, 20)
        Me.BassNotesTextBox.TabIndex = 31
        Me.BassNotesTextBox.Text = "GDAE"
        Me.BassNotesTextBox.Visible = False
        '
        'GuitarNotesTextBox
        '
        Me.GuitarNotesTextBox.Location = New System.Drawing.Point(183, 324)
        Me.GuitarNotesTextBox.Name = "GuitarNotesTextBox"
        Me.GuitarNotesTextBox.Size = New System.Drawing.Size(100, 20)
        Me.GuitarNotesTextBox.TabIndex = 32
        Me.GuitarNotesTextBox.Text = "ebGDAE"
        Me.GuitarNotesTextBox.Visible = False
        '
        'TempTextBox
        '
        Me.TempTextBox.Location = New System.Drawing.Point(183, 352)
        Me.TempTextBox.Name = "TempTextBox"
        Me.TempTextBox.Size = New System.Drawing.Size(100, 20)
        Me.TempTextBox.TabIndex = 33
        Me.TempTextBox.Visible = False
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 554)
        Me.Controls.Add(Me.TempTextBox)
        Me.Controls.Add(Me.GuitarNotesTextBox)
        Me.Controls.Add(Me.BassNotesTextBox)
        Me.Controls.Add(Me.FixStaffTextBox)
        Me.Controls.Add(Me.VerTextBox)
        Me.Controls.Add(Me.TextBoxSpace)
        Me.Controls.Add(Me.SixStringBTextBox)
        Me.Controls.Add(Me.SevenStringBTextBox)
        Me.Controls.Add(Me.EightStringBTextBox)
        Me.Controls.Add(Me.TwelveStringBTextBox)
        Me.Controls.Add(Me.EightStringGTextBox)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnAltPlay)
        Me.Controls.Add(Me.StringNumTextBox)
        Me.Controls.Add(Me.FileNameLbl)
        Me.Controls.Add(Me.TwelveStringGTextBox)
        Me.Controls.Add(Me.SevenStringGTextBox)
        Me.Controls.Add(Me.FiveStringBTextBox)
        Me.Controls.Add(Me.DashTxtBox)
        Me.Controls.Add(Me.ChangeLbl)
        Me.Controls.Add(Me.LineTextBox)
        Me.Controls.Add(Me.SpaceTextBox)
        Me.Controls.Add(Me.SixStringGTextBox)
        Me.Controls.Add(Me.StringsLbl)
        Me.Controls.Add(Me.PipeTxtBox)
        Me.Controls.Add(Me.FourStringBTextBox)
        Me.Controls.Add(Me.TabTextBox)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
