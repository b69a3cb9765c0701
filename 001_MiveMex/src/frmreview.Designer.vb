<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmreview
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmreview))
        Me.mnufile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexamsimulator = New System.Windows.Forms.ToolStripMenuItem()
        Me.LearnModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExamModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuoptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuhelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucont = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudisc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuabout = New System.Windows.Forms.ToolStripMenuItem()
        Me.grpexam = New System.Windows.Forms.GroupBox()
        Me.lbltime = New System.Windows.Forms.Label()
        Me.lblexamname = New System.Windows.Forms.Label()
        Me.lblcandname = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.datagrdreview = New System.Windows.Forms.DataGridView()
        Me.sno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.qid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ques = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Attm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblretake = New System.Windows.Forms.Label()
        Me.cboretake = New System.Windows.Forms.ComboBox()
        Me.butclose = New System.Windows.Forms.Button()
        Me.lblreviewques = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.mnuprint = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExamSimulatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LearnModeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExamModeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnurevexit = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnurevprint = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudiscl = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucontents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuregister = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuabt = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpexam.SuspendLayout()
        CType(Me.datagrdreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnufile
        '
        Me.mnufile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuexamsimulator, Me.ExitToolStripMenuItem})
        Me.mnufile.Name = "mnufile"
        Me.mnufile.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnufile.Size = New System.Drawing.Size(37, 20)
        Me.mnufile.Text = "&File"
        '
        'mnuexamsimulator
        '
        Me.mnuexamsimulator.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LearnModeToolStripMenuItem, Me.ExamModeToolStripMenuItem})
        Me.mnuexamsimulator.Enabled = False
        Me.mnuexamsimulator.Name = "mnuexamsimulator"
        Me.mnuexamsimulator.Size = New System.Drawing.Size(156, 22)
        Me.mnuexamsimulator.Text = "Exam Simulator"
        '
        'LearnModeToolStripMenuItem
        '
        Me.LearnModeToolStripMenuItem.Name = "LearnModeToolStripMenuItem"
        Me.LearnModeToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.LearnModeToolStripMenuItem.Text = "Learn Mode"
        '
        'ExamModeToolStripMenuItem
        '
        Me.ExamModeToolStripMenuItem.Name = "ExamModeToolStripMenuItem"
        Me.ExamModeToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.ExamModeToolStripMenuItem.Text = "Exam Mode"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'mnuoptions
        '
        Me.mnuoptions.Name = "mnuoptions"
        Me.mnuoptions.Size = New System.Drawing.Size(61, 20)
        Me.mnuoptions.Text = "&Options"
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
        Me.mnucont.Text = "&Contents"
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
        'grpexam
        '
        Me.grpexam.BackColor = System.Drawing.Color.GhostWhite
        Me.grpexam.Controls.Add(Me.lbltime)
        Me.grpexam.Controls.Add(Me.lblexamname)
        Me.grpexam.Controls.Add(Me.lblcandname)
        Me.grpexam.Controls.Add(Me.Label2)
        Me.grpexam.Controls.Add(Me.Label1)
        Me.grpexam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpexam.Location = New System.Drawing.Point(23, 88)
        Me.grpexam.Name = "grpexam"
        Me.grpexam.Size = New System.Drawing.Size(686, 77)
        Me.grpexam.TabIndex = 2
        Me.grpexam.TabStop = False
        '
        'lbltime
        '
        Me.lbltime.AutoSize = True
        Me.lbltime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(564, 41)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(33, 16)
        Me.lbltime.TabIndex = 4
        Me.lbltime.Text = "time"
        '
        'lblexamname
        '
        Me.lblexamname.AutoSize = True
        Me.lblexamname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamname.Location = New System.Drawing.Point(180, 51)
        Me.lblexamname.Name = "lblexamname"
        Me.lblexamname.Size = New System.Drawing.Size(70, 16)
        Me.lblexamname.TabIndex = 3
        Me.lblexamname.Text = "lblexname"
        '
        'lblcandname
        '
        Me.lblcandname.AutoSize = True
        Me.lblcandname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcandname.Location = New System.Drawing.Point(180, 20)
        Me.lblcandname.Name = "lblcandname"
        Me.lblcandname.Size = New System.Drawing.Size(63, 16)
        Me.lblcandname.TabIndex = 2
        Me.lblcandname.Text = "lblcname"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(36, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Exam Name :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(36, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Candidate Name :"
        '
        'datagrdreview
        '
        Me.datagrdreview.AllowUserToAddRows = False
        Me.datagrdreview.AllowUserToDeleteRows = False
        Me.datagrdreview.BackgroundColor = System.Drawing.Color.GhostWhite
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.datagrdreview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.datagrdreview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.datagrdreview.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.sno, Me.qid, Me.ques, Me.Attm})
        Me.datagrdreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.datagrdreview.Location = New System.Drawing.Point(23, 196)
        Me.datagrdreview.Name = "datagrdreview"
        Me.datagrdreview.ReadOnly = True
        Me.datagrdreview.Size = New System.Drawing.Size(686, 221)
        Me.datagrdreview.TabIndex = 3
        '
        'sno
        '
        Me.sno.HeaderText = "S.No"
        Me.sno.Name = "sno"
        Me.sno.ReadOnly = True
        Me.sno.Width = 75
        '
        'qid
        '
        Me.qid.HeaderText = "QID"
        Me.qid.Name = "qid"
        Me.qid.ReadOnly = True
        Me.qid.Width = 75
        '
        'ques
        '
        Me.ques.HeaderText = "Question"
        Me.ques.Name = "ques"
        Me.ques.ReadOnly = True
        Me.ques.Width = 375
        '
        'Attm
        '
        Me.Attm.HeaderText = "Attempted"
        Me.Attm.Name = "Attm"
        Me.Attm.ReadOnly = True
        '
        'lblretake
        '
        Me.lblretake.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblretake.AutoSize = True
        Me.lblretake.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblretake.Location = New System.Drawing.Point(335, 10)
        Me.lblretake.Name = "lblretake"
        Me.lblretake.Size = New System.Drawing.Size(58, 16)
        Me.lblretake.TabIndex = 4
        Me.lblretake.Text = "Retake :"
        '
        'cboretake
        '
        Me.cboretake.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cboretake.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboretake.FormattingEnabled = True
        Me.cboretake.Location = New System.Drawing.Point(399, 6)
        Me.cboretake.Name = "cboretake"
        Me.cboretake.Size = New System.Drawing.Size(192, 24)
        Me.cboretake.TabIndex = 5
        Me.cboretake.Text = "[SELECT]"
        '
        'butclose
        '
        Me.butclose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(597, 4)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 6
        Me.butclose.Text = "&Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'lblreviewques
        '
        Me.lblreviewques.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblreviewques.AutoSize = True
        Me.lblreviewques.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblreviewques.Location = New System.Drawing.Point(23, 172)
        Me.lblreviewques.Name = "lblreviewques"
        Me.lblreviewques.Size = New System.Drawing.Size(262, 16)
        Me.lblreviewques.TabIndex = 8
        Me.lblreviewques.Text = "Please double-click on questions to review"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "D:\MiveMexs\MiveMex\bin\Debug\Help\Examsim.chm"
        '
        'mnuprint
        '
        Me.mnuprint.Enabled = False
        Me.mnuprint.Name = "mnuprint"
        Me.mnuprint.Size = New System.Drawing.Size(152, 22)
        Me.mnuprint.Text = "Print"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(732, 24)
        Me.MenuStrip1.TabIndex = 9
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExamSimulatorToolStripMenuItem, Me.mnurevexit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ExamSimulatorToolStripMenuItem
        '
        Me.ExamSimulatorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LearnModeToolStripMenuItem1, Me.ExamModeToolStripMenuItem1})
        Me.ExamSimulatorToolStripMenuItem.Enabled = False
        Me.ExamSimulatorToolStripMenuItem.Name = "ExamSimulatorToolStripMenuItem"
        Me.ExamSimulatorToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ExamSimulatorToolStripMenuItem.Text = "Exam Simulator"
        '
        'LearnModeToolStripMenuItem1
        '
        Me.LearnModeToolStripMenuItem1.Name = "LearnModeToolStripMenuItem1"
        Me.LearnModeToolStripMenuItem1.Size = New System.Drawing.Size(137, 22)
        Me.LearnModeToolStripMenuItem1.Text = "Learn Mode"
        '
        'ExamModeToolStripMenuItem1
        '
        Me.ExamModeToolStripMenuItem1.Name = "ExamModeToolStripMenuItem1"
        Me.ExamModeToolStripMenuItem1.Size = New System.Drawing.Size(137, 22)
        Me.ExamModeToolStripMenuItem1.Text = "Exam Mode"
        '
        'mnurevexit
        '
        Me.mnurevexit.Name = "mnurevexit"
        Me.mnurevexit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnurevexit.Size = New System.Drawing.Size(156, 22)
        Me.mnurevexit.Text = "E&xit"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnurevprint})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'mnurevprint
        '
        Me.mnurevprint.Enabled = False
        Me.mnurevprint.Name = "mnurevprint"
        Me.mnurevprint.Size = New System.Drawing.Size(99, 22)
        Me.mnurevprint.Text = "&Print"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnudiscl, Me.mnucontents, Me.mnuregister, Me.mnuabt})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'mnudiscl
        '
        Me.mnudiscl.Name = "mnudiscl"
        Me.mnudiscl.Size = New System.Drawing.Size(129, 22)
        Me.mnudiscl.Text = "Disclaimer"
        '
        'mnucontents
        '
        Me.mnucontents.Name = "mnucontents"
        Me.mnucontents.Size = New System.Drawing.Size(129, 22)
        Me.mnucontents.Text = "Contents"
        '
        'mnuregister
        '
        Me.mnuregister.Name = "mnuregister"
        Me.mnuregister.Size = New System.Drawing.Size(129, 22)
        Me.mnuregister.Text = "Register"
        '
        'mnuabt
        '
        Me.mnuabt.Name = "mnuabt"
        Me.mnuabt.Size = New System.Drawing.Size(129, 22)
        Me.mnuabt.Text = "About"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.PictureBox1, 3)
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(726, 79)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblreviewques, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.datagrdreview, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.grpexam, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 24)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(732, 488)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblretake)
        Me.Panel1.Controls.Add(Me.cboretake)
        Me.Panel1.Controls.Add(Me.butclose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(23, 423)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(686, 42)
        Me.Panel1.TabIndex = 0
        '
        'frmreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(732, 512)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(748, 550)
        Me.Name = "frmreview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Review"
        Me.grpexam.ResumeLayout(False)
        Me.grpexam.PerformLayout()
        CType(Me.datagrdreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnufile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuoptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuhelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents grpexam As System.Windows.Forms.GroupBox
    Friend WithEvents datagrdreview As System.Windows.Forms.DataGridView
    Friend WithEvents lblretake As System.Windows.Forms.Label
    Friend WithEvents cboretake As System.Windows.Forms.ComboBox
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents lblexamname As System.Windows.Forms.Label
    Friend WithEvents lblcandname As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblreviewques As System.Windows.Forms.Label
    Friend WithEvents mnuexamsimulator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudisc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuabout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents LearnModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExamModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuprint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExamSimulatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LearnModeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExamModeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnurevexit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnurevprint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudiscl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucontents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuregister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents qid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ques As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Attm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mnuabt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
