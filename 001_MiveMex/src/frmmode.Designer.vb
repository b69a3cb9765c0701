<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmode
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmode))
        Me.mnufile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuhelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucont = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudisc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuabout = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.grpmode = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblselexammode = New System.Windows.Forms.Label()
        Me.rdolearnmode = New System.Windows.Forms.RadioButton()
        Me.rdoexammode = New System.Windows.Forms.RadioButton()
        Me.lblrepconf = New System.Windows.Forms.Label()
        Me.panelselexam = New System.Windows.Forms.Panel()
        Me.lblselexam = New System.Windows.Forms.Label()
        Me.rdoexamconf = New System.Windows.Forms.RadioButton()
        Me.rdoprevreport = New System.Windows.Forms.RadioButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnufle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexamsimulator = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnulearnmode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexammode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnulogout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuopt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumanagesavedres = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuhlp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudiscl = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuconte = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnureg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuabt = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.butnext = New System.Windows.Forms.Button()
        Me.butexit = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.piclogo = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpmode.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.panelselexam.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnufile
        '
        Me.mnufile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuexit})
        Me.mnufile.Name = "mnufile"
        Me.mnufile.Size = New System.Drawing.Size(37, 20)
        Me.mnufile.Text = "&File"
        '
        'mnuexit
        '
        Me.mnuexit.Name = "mnuexit"
        Me.mnuexit.Size = New System.Drawing.Size(92, 22)
        Me.mnuexit.Text = "E&xit"
        '
        'mnuhelp
        '
        Me.mnuhelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucont, Me.mnudisc, Me.mnuabout})
        Me.mnuhelp.Name = "mnuhelp"
        Me.mnuhelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuhelp.Text = "&Help"
        '
        'mnucont
        '
        Me.mnucont.Name = "mnucont"
        Me.mnucont.Size = New System.Drawing.Size(129, 22)
        Me.mnucont.Text = "C&ontents"
        '
        'mnudisc
        '
        Me.mnudisc.Name = "mnudisc"
        Me.mnudisc.Size = New System.Drawing.Size(129, 22)
        Me.mnudisc.Text = "&Disclaimer"
        '
        'mnuabout
        '
        Me.mnuabout.Name = "mnuabout"
        Me.mnuabout.Size = New System.Drawing.Size(129, 22)
        Me.mnuabout.Text = "&About"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'grpmode
        '
        Me.grpmode.BackColor = System.Drawing.Color.GhostWhite
        Me.grpmode.Controls.Add(Me.TableLayoutPanel2)
        Me.grpmode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpmode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpmode.Location = New System.Drawing.Point(28, 88)
        Me.grpmode.Name = "grpmode"
        Me.grpmode.Size = New System.Drawing.Size(740, 306)
        Me.grpmode.TabIndex = 1
        Me.grpmode.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblselexammode, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rdolearnmode, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.rdoexammode, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblrepconf, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.panelselexam, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.rdoexamconf, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.rdoprevreport, 1, 4)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 18)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(734, 285)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblselexammode
        '
        Me.lblselexammode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblselexammode.AutoSize = True
        Me.lblselexammode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselexammode.Location = New System.Drawing.Point(43, 4)
        Me.lblselexammode.Name = "lblselexammode"
        Me.lblselexammode.Size = New System.Drawing.Size(137, 16)
        Me.lblselexammode.TabIndex = 0
        Me.lblselexammode.Text = "Select Exam Mode"
        '
        'rdolearnmode
        '
        Me.rdolearnmode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rdolearnmode.AutoSize = True
        Me.rdolearnmode.BackColor = System.Drawing.Color.GhostWhite
        Me.rdolearnmode.Checked = True
        Me.rdolearnmode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdolearnmode.Location = New System.Drawing.Point(118, 28)
        Me.rdolearnmode.Name = "rdolearnmode"
        Me.rdolearnmode.Size = New System.Drawing.Size(98, 19)
        Me.rdolearnmode.TabIndex = 1
        Me.rdolearnmode.TabStop = True
        Me.rdolearnmode.Text = "Learn Mode"
        Me.ToolTip1.SetToolTip(Me.rdolearnmode, resources.GetString("rdolearnmode.ToolTip"))
        Me.rdolearnmode.UseVisualStyleBackColor = False
        '
        'rdoexammode
        '
        Me.rdoexammode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rdoexammode.AutoSize = True
        Me.rdoexammode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoexammode.Location = New System.Drawing.Point(297, 28)
        Me.rdoexammode.Name = "rdoexammode"
        Me.rdoexammode.Size = New System.Drawing.Size(98, 19)
        Me.rdoexammode.TabIndex = 2
        Me.rdoexammode.Text = "Exam Mode"
        Me.ToolTip1.SetToolTip(Me.rdoexammode, "Exam Mode gives you mock exams based on the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "given certification exam pattern.")
        Me.rdoexammode.UseVisualStyleBackColor = True
        '
        'lblrepconf
        '
        Me.lblrepconf.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblrepconf.AutoSize = True
        Me.lblrepconf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrepconf.Location = New System.Drawing.Point(43, 208)
        Me.lblrepconf.Name = "lblrepconf"
        Me.lblrepconf.Size = New System.Drawing.Size(180, 16)
        Me.lblrepconf.TabIndex = 4
        Me.lblrepconf.Text = "Report and Configuration"
        '
        'panelselexam
        '
        Me.panelselexam.AutoScroll = True
        Me.panelselexam.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel2.SetColumnSpan(Me.panelselexam, 2)
        Me.panelselexam.Controls.Add(Me.lblselexam)
        Me.panelselexam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelselexam.Location = New System.Drawing.Point(43, 53)
        Me.panelselexam.Name = "panelselexam"
        Me.panelselexam.Size = New System.Drawing.Size(648, 145)
        Me.panelselexam.TabIndex = 10
        '
        'lblselexam
        '
        Me.lblselexam.AutoSize = True
        Me.lblselexam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselexam.Location = New System.Drawing.Point(32, 11)
        Me.lblselexam.Name = "lblselexam"
        Me.lblselexam.Size = New System.Drawing.Size(94, 16)
        Me.lblselexam.TabIndex = 10
        Me.lblselexam.Text = "Select Exam"
        '
        'rdoexamconf
        '
        Me.rdoexamconf.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rdoexamconf.Location = New System.Drawing.Point(65, 262)
        Me.rdoexamconf.Name = "rdoexamconf"
        Me.rdoexamconf.Size = New System.Drawing.Size(204, 20)
        Me.rdoexamconf.TabIndex = 6
        Me.rdoexamconf.Text = "Exam Configuration"
        Me.ToolTip1.SetToolTip(Me.rdoexamconf, "Allows changing the exam parameters like No. Of exams," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No. Of questions per ex" & _
                "am, Pass percentage, Max time etc.")
        Me.rdoexamconf.UseVisualStyleBackColor = True
        '
        'rdoprevreport
        '
        Me.rdoprevreport.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rdoprevreport.AutoSize = True
        Me.rdoprevreport.Location = New System.Drawing.Point(65, 235)
        Me.rdoprevreport.Name = "rdoprevreport"
        Me.rdoprevreport.Size = New System.Drawing.Size(203, 20)
        Me.rdoprevreport.TabIndex = 5
        Me.rdoprevreport.Text = "Open Previous Exam Reports"
        Me.ToolTip1.SetToolTip(Me.rdoprevreport, "Lists previously saved results and allow reviewing " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "all questions for that exam w" & _
                "ith explanation for " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "each question.")
        Me.rdoprevreport.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnufle, Me.mnuopt, Me.mnuhlp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(796, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnufle
        '
        Me.mnufle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuexamsimulator, Me.mnulogout, Me.mnuext})
        Me.mnufle.Name = "mnufle"
        Me.mnufle.Size = New System.Drawing.Size(37, 20)
        Me.mnufle.Text = "&File"
        '
        'mnuexamsimulator
        '
        Me.mnuexamsimulator.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnulearnmode, Me.mnuexammode})
        Me.mnuexamsimulator.Name = "mnuexamsimulator"
        Me.mnuexamsimulator.Size = New System.Drawing.Size(156, 22)
        Me.mnuexamsimulator.Text = "&Exam Simulator"
        '
        'mnulearnmode
        '
        Me.mnulearnmode.Name = "mnulearnmode"
        Me.mnulearnmode.Size = New System.Drawing.Size(137, 22)
        Me.mnulearnmode.Text = "&Learn Mode"
        '
        'mnuexammode
        '
        Me.mnuexammode.Name = "mnuexammode"
        Me.mnuexammode.Size = New System.Drawing.Size(137, 22)
        Me.mnuexammode.Text = "Exam Mode"
        '
        'mnulogout
        '
        Me.mnulogout.Name = "mnulogout"
        Me.mnulogout.Size = New System.Drawing.Size(156, 22)
        Me.mnulogout.Text = "&Logout"
        '
        'mnuext
        '
        Me.mnuext.Name = "mnuext"
        Me.mnuext.Size = New System.Drawing.Size(156, 22)
        Me.mnuext.Text = "E&xit"
        '
        'mnuopt
        '
        Me.mnuopt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnumanagesavedres})
        Me.mnuopt.Name = "mnuopt"
        Me.mnuopt.Size = New System.Drawing.Size(61, 20)
        Me.mnuopt.Text = "&Options"
        '
        'mnumanagesavedres
        '
        Me.mnumanagesavedres.Name = "mnumanagesavedres"
        Me.mnumanagesavedres.Size = New System.Drawing.Size(191, 22)
        Me.mnumanagesavedres.Text = "&Manage Saved Results"
        '
        'mnuhlp
        '
        Me.mnuhlp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnudiscl, Me.mnuconte, Me.mnureg, Me.mnuabt})
        Me.mnuhlp.Name = "mnuhlp"
        Me.mnuhlp.Size = New System.Drawing.Size(44, 20)
        Me.mnuhlp.Text = "Help"
        '
        'mnudiscl
        '
        Me.mnudiscl.Name = "mnudiscl"
        Me.mnudiscl.Size = New System.Drawing.Size(129, 22)
        Me.mnudiscl.Text = "Disclaimer"
        '
        'mnuconte
        '
        Me.mnuconte.Name = "mnuconte"
        Me.mnuconte.Size = New System.Drawing.Size(129, 22)
        Me.mnuconte.Text = "Contents"
        '
        'mnureg
        '
        Me.mnureg.Name = "mnureg"
        Me.mnureg.Size = New System.Drawing.Size(129, 22)
        Me.mnureg.Text = "Register"
        '
        'mnuabt
        '
        Me.mnuabt.Name = "mnuabt"
        Me.mnuabt.Size = New System.Drawing.Size(129, 22)
        Me.mnuabt.Text = "About"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "D:\QuadeRen\MiveMex\bin\Debug\Help\Examsim.chm"
        '
        'butnext
        '
        Me.butnext.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butnext.BackColor = System.Drawing.SystemColors.Control
        Me.butnext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butnext.Location = New System.Drawing.Point(651, 4)
        Me.butnext.Name = "butnext"
        Me.butnext.Size = New System.Drawing.Size(86, 29)
        Me.butnext.TabIndex = 5
        Me.butnext.Text = "&Next"
        Me.butnext.UseVisualStyleBackColor = False
        '
        'butexit
        '
        Me.butexit.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butexit.BackColor = System.Drawing.SystemColors.Control
        Me.butexit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexit.Location = New System.Drawing.Point(559, 5)
        Me.butexit.Name = "butexit"
        Me.butexit.Size = New System.Drawing.Size(86, 29)
        Me.butexit.TabIndex = 9
        Me.butexit.Text = "E&xit"
        Me.butexit.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'piclogo
        '
        Me.piclogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.piclogo, 3)
        Me.piclogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.piclogo.Image = CType(resources.GetObject("piclogo.Image"), System.Drawing.Image)
        Me.piclogo.Location = New System.Drawing.Point(3, 3)
        Me.piclogo.Name = "piclogo"
        Me.piclogo.Size = New System.Drawing.Size(790, 79)
        Me.piclogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.piclogo.TabIndex = 7
        Me.piclogo.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.piclogo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.grpmode, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 24)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(796, 461)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.butexit)
        Me.Panel1.Controls.Add(Me.butnext)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(28, 400)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(740, 38)
        Me.Panel1.TabIndex = 8
        '
        'frmmode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(796, 485)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(812, 523)
        Me.Name = "frmmode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mode"
        Me.grpmode.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.panelselexam.ResumeLayout(False)
        Me.panelselexam.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.piclogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnufile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuhelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudisc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuabout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grpmode As System.Windows.Forms.GroupBox
    Friend WithEvents rdoexammode As System.Windows.Forms.RadioButton
    Friend WithEvents rdolearnmode As System.Windows.Forms.RadioButton
    Friend WithEvents lblselexammode As System.Windows.Forms.Label
    Friend WithEvents rdoexamconf As System.Windows.Forms.RadioButton
    Friend WithEvents rdoprevreport As System.Windows.Forms.RadioButton
    Friend WithEvents lblrepconf As System.Windows.Forms.Label
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnufle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexamsimulator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuopt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuhlp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudiscl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuconte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnureg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents piclogo As System.Windows.Forms.PictureBox
    Friend WithEvents mnulogout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnulearnmode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnumanagesavedres As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexammode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butexit As System.Windows.Forms.Button
    Friend WithEvents mnuext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuabt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelselexam As System.Windows.Forms.Panel
    Friend WithEvents lblselexam As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
End Class
