<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmgrade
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmgrade))
        Me.lblcandname = New System.Windows.Forms.Label
        Me.lblcname = New System.Windows.Forms.Label
        Me.lbldt = New System.Windows.Forms.Label
        Me.lbldate = New System.Windows.Forms.Label
        Me.lbltim = New System.Windows.Forms.Label
        Me.lbltime = New System.Windows.Forms.Label
        Me.grpexamdet = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.lblresult = New System.Windows.Forms.Label
        Me.lblexamtit = New System.Windows.Forms.Label
        Me.lblexamtitle = New System.Windows.Forms.Label
        Me.lblexamcode = New System.Windows.Forms.Label
        Me.lblres = New System.Windows.Forms.Label
        Me.lblexamcod = New System.Windows.Forms.Label
        Me.grpscoredetails = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.lblmaxscore = New System.Windows.Forms.Label
        Me.lblperc = New System.Windows.Forms.Label
        Me.lblpassscore = New System.Windows.Forms.Label
        Me.lblscoreobt = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.rtxtres = New System.Windows.Forms.RichTextBox
        Me.rtxtscale = New System.Windows.Forms.RichTextBox
        Me.txtpassscale = New System.Windows.Forms.TextBox
        Me.rtxtnum = New System.Windows.Forms.RichTextBox
        Me.lblcatwisescoring = New System.Windows.Forms.Label
        Me.dgcatwisescore = New System.Windows.Forms.DataGridView
        Me.sno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.catg = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.scoreobt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.butprint = New System.Windows.Forms.Button
        Me.butsaveres = New System.Windows.Forms.Button
        Me.butclose = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.LearnModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExamModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnufile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuexamsim = New System.Windows.Forms.ToolStripMenuItem
        Me.LearnModeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExamModeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuexit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuoptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuprint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuhelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudiscl = New System.Windows.Forms.ToolStripMenuItem
        Me.mnucont = New System.Windows.Forms.ToolStripMenuItem
        Me.mnureg = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.butrevincorques = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.mnuabout = New System.Windows.Forms.ToolStripMenuItem
        Me.grpexamdet.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.grpscoredetails.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgcatwisescore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblcandname
        '
        Me.lblcandname.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblcandname.AutoSize = True
        Me.lblcandname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcandname.Location = New System.Drawing.Point(7, 14)
        Me.lblcandname.Name = "lblcandname"
        Me.lblcandname.Size = New System.Drawing.Size(116, 16)
        Me.lblcandname.TabIndex = 1
        Me.lblcandname.Text = "Candidate Name :"
        '
        'lblcname
        '
        Me.lblcname.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblcname.AutoSize = True
        Me.lblcname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcname.Location = New System.Drawing.Point(129, 14)
        Me.lblcname.Name = "lblcname"
        Me.lblcname.Size = New System.Drawing.Size(63, 16)
        Me.lblcname.TabIndex = 3
        Me.lblcname.Text = "caname"
        '
        'lbldt
        '
        Me.lbldt.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbldt.AutoSize = True
        Me.lbldt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldt.Location = New System.Drawing.Point(23, 14)
        Me.lbldt.Name = "lbldt"
        Me.lbldt.Size = New System.Drawing.Size(43, 16)
        Me.lbldt.TabIndex = 4
        Me.lbldt.Text = "Date :"
        '
        'lbldate
        '
        Me.lbldate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbldate.AutoSize = True
        Me.lbldate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldate.Location = New System.Drawing.Point(72, 14)
        Me.lbldate.Name = "lbldate"
        Me.lbldate.Size = New System.Drawing.Size(35, 16)
        Me.lbldate.TabIndex = 5
        Me.lbldate.Text = "date"
        '
        'lbltim
        '
        Me.lbltim.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbltim.AutoSize = True
        Me.lbltim.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltim.Location = New System.Drawing.Point(242, 14)
        Me.lbltim.Name = "lbltim"
        Me.lbltim.Size = New System.Drawing.Size(45, 16)
        Me.lbltim.TabIndex = 6
        Me.lbltim.Text = "Time :"
        '
        'lbltime
        '
        Me.lbltime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbltime.AutoSize = True
        Me.lbltime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(293, 14)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(33, 16)
        Me.lbltime.TabIndex = 7
        Me.lbltime.Text = "time"
        '
        'grpexamdet
        '
        Me.grpexamdet.BackColor = System.Drawing.Color.GhostWhite
        Me.grpexamdet.Controls.Add(Me.TableLayoutPanel5)
        Me.grpexamdet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpexamdet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpexamdet.Location = New System.Drawing.Point(3, 137)
        Me.grpexamdet.Name = "grpexamdet"
        Me.grpexamdet.Size = New System.Drawing.Size(350, 176)
        Me.grpexamdet.TabIndex = 8
        Me.grpexamdet.TabStop = False
        Me.grpexamdet.Text = "Exam Details"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 27.32558!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 72.67442!))
        Me.TableLayoutPanel5.Controls.Add(Me.lblresult, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lblexamtit, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblexamtitle, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblexamcode, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lblres, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lblexamcod, 0, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 18)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.43478!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 49.56522!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(344, 155)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'lblresult
        '
        Me.lblresult.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblresult.AutoSize = True
        Me.lblresult.Location = New System.Drawing.Point(96, 117)
        Me.lblresult.Name = "lblresult"
        Me.lblresult.Size = New System.Drawing.Size(38, 16)
        Me.lblresult.TabIndex = 5
        Me.lblresult.Text = "pass"
        '
        'lblexamtit
        '
        Me.lblexamtit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamtit.AutoSize = True
        Me.lblexamtit.Location = New System.Drawing.Point(3, 16)
        Me.lblexamtit.Name = "lblexamtit"
        Me.lblexamtit.Size = New System.Drawing.Size(77, 16)
        Me.lblexamtit.TabIndex = 0
        Me.lblexamtit.Text = "Exam Title :"
        '
        'lblexamtitle
        '
        Me.lblexamtitle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamtitle.AutoSize = True
        Me.lblexamtitle.Location = New System.Drawing.Point(96, 16)
        Me.lblexamtitle.Name = "lblexamtitle"
        Me.lblexamtitle.Size = New System.Drawing.Size(34, 16)
        Me.lblexamtitle.TabIndex = 3
        Me.lblexamtitle.Text = "Title"
        '
        'lblexamcode
        '
        Me.lblexamcode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamcode.AutoSize = True
        Me.lblexamcode.Location = New System.Drawing.Point(96, 63)
        Me.lblexamcode.Name = "lblexamcode"
        Me.lblexamcode.Size = New System.Drawing.Size(39, 16)
        Me.lblexamcode.TabIndex = 4
        Me.lblexamcode.Text = "code"
        '
        'lblres
        '
        Me.lblres.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblres.AutoSize = True
        Me.lblres.Location = New System.Drawing.Point(3, 117)
        Me.lblres.Name = "lblres"
        Me.lblres.Size = New System.Drawing.Size(52, 16)
        Me.lblres.TabIndex = 2
        Me.lblres.Text = "Result :"
        '
        'lblexamcod
        '
        Me.lblexamcod.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamcod.AutoSize = True
        Me.lblexamcod.Location = New System.Drawing.Point(3, 63)
        Me.lblexamcod.Name = "lblexamcod"
        Me.lblexamcod.Size = New System.Drawing.Size(84, 16)
        Me.lblexamcod.TabIndex = 1
        Me.lblexamcod.Text = "Exam Code :"
        '
        'grpscoredetails
        '
        Me.grpscoredetails.BackColor = System.Drawing.Color.GhostWhite
        Me.grpscoredetails.Controls.Add(Me.TableLayoutPanel6)
        Me.grpscoredetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpscoredetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpscoredetails.Location = New System.Drawing.Point(359, 137)
        Me.grpscoredetails.Name = "grpscoredetails"
        Me.grpscoredetails.Size = New System.Drawing.Size(388, 176)
        Me.grpscoredetails.TabIndex = 9
        Me.grpscoredetails.TabStop = False
        Me.grpscoredetails.Text = "Score details"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.lblmaxscore, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblperc, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.lblpassscore, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblscoreobt, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.SplitContainer1, 0, 2)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 18)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 4
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 48.3871!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 51.6129!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(382, 155)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'lblmaxscore
        '
        Me.lblmaxscore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblmaxscore.AutoSize = True
        Me.lblmaxscore.Location = New System.Drawing.Point(3, 3)
        Me.lblmaxscore.Name = "lblmaxscore"
        Me.lblmaxscore.Size = New System.Drawing.Size(78, 16)
        Me.lblmaxscore.TabIndex = 0
        Me.lblmaxscore.Text = "Max Score :"
        '
        'lblperc
        '
        Me.lblperc.AutoSize = True
        Me.lblperc.Location = New System.Drawing.Point(3, 135)
        Me.lblperc.Name = "lblperc"
        Me.lblperc.Size = New System.Drawing.Size(101, 16)
        Me.lblperc.TabIndex = 4
        Me.lblperc.Text = "Percentage---->"
        '
        'lblpassscore
        '
        Me.lblpassscore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblpassscore.AutoSize = True
        Me.lblpassscore.Location = New System.Drawing.Point(194, 3)
        Me.lblpassscore.Name = "lblpassscore"
        Me.lblpassscore.Size = New System.Drawing.Size(84, 16)
        Me.lblpassscore.TabIndex = 1
        Me.lblpassscore.Text = "Pass Score :"
        '
        'lblscoreobt
        '
        Me.lblscoreobt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblscoreobt.AutoSize = True
        Me.lblscoreobt.Location = New System.Drawing.Point(3, 26)
        Me.lblscoreobt.Name = "lblscoreobt"
        Me.lblscoreobt.Size = New System.Drawing.Size(108, 16)
        Me.lblscoreobt.TabIndex = 2
        Me.lblscoreobt.Text = "Score Obtained :"
        '
        'SplitContainer1
        '
        Me.TableLayoutPanel6.SetColumnSpan(Me.SplitContainer1, 2)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.rtxtres)
        Me.SplitContainer1.Panel1.Controls.Add(Me.rtxtscale)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtpassscale)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.rtxtnum)
        Me.SplitContainer1.Size = New System.Drawing.Size(376, 83)
        Me.SplitContainer1.SplitterDistance = 49
        Me.SplitContainer1.TabIndex = 3
        '
        'rtxtres
        '
        Me.rtxtres.BackColor = System.Drawing.Color.GhostWhite
        Me.rtxtres.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtres.Location = New System.Drawing.Point(6, 7)
        Me.rtxtres.Multiline = False
        Me.rtxtres.Name = "rtxtres"
        Me.rtxtres.ReadOnly = True
        Me.rtxtres.Size = New System.Drawing.Size(18, 10)
        Me.rtxtres.TabIndex = 5
        Me.rtxtres.Text = ""
        '
        'rtxtscale
        '
        Me.rtxtscale.BackColor = System.Drawing.Color.GhostWhite
        Me.rtxtscale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtscale.Location = New System.Drawing.Point(2, 21)
        Me.rtxtscale.Multiline = False
        Me.rtxtscale.Name = "rtxtscale"
        Me.rtxtscale.ReadOnly = True
        Me.rtxtscale.Size = New System.Drawing.Size(317, 25)
        Me.rtxtscale.TabIndex = 3
        Me.rtxtscale.Text = "|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|,,,,,,,,,|"
        '
        'txtpassscale
        '
        Me.txtpassscale.BackColor = System.Drawing.Color.MediumOrchid
        Me.txtpassscale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtpassscale.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpassscale.Location = New System.Drawing.Point(195, 0)
        Me.txtpassscale.Multiline = True
        Me.txtpassscale.Name = "txtpassscale"
        Me.txtpassscale.Size = New System.Drawing.Size(3, 35)
        Me.txtpassscale.TabIndex = 17
        '
        'rtxtnum
        '
        Me.rtxtnum.BackColor = System.Drawing.Color.GhostWhite
        Me.rtxtnum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtxtnum.Location = New System.Drawing.Point(3, 3)
        Me.rtxtnum.Multiline = False
        Me.rtxtnum.Name = "rtxtnum"
        Me.rtxtnum.ReadOnly = True
        Me.rtxtnum.Size = New System.Drawing.Size(310, 24)
        Me.rtxtnum.TabIndex = 6
        Me.rtxtnum.Text = "0       10     20     30     40     50     60     70     80     90     100"
        '
        'lblcatwisescoring
        '
        Me.lblcatwisescoring.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblcatwisescoring.AutoSize = True
        Me.lblcatwisescoring.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcatwisescoring.Location = New System.Drawing.Point(3, 319)
        Me.lblcatwisescoring.Name = "lblcatwisescoring"
        Me.lblcatwisescoring.Size = New System.Drawing.Size(163, 16)
        Me.lblcatwisescoring.TabIndex = 10
        Me.lblcatwisescoring.Text = "Category wise Scoring"
        '
        'dgcatwisescore
        '
        Me.dgcatwisescore.AllowUserToAddRows = False
        Me.dgcatwisescore.AllowUserToDeleteRows = False
        Me.dgcatwisescore.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgcatwisescore.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgcatwisescore.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgcatwisescore.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.sno, Me.catg, Me.scoreobt})
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgcatwisescore, 2)
        Me.dgcatwisescore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgcatwisescore.Location = New System.Drawing.Point(3, 341)
        Me.dgcatwisescore.Name = "dgcatwisescore"
        Me.dgcatwisescore.ReadOnly = True
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgcatwisescore.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.dgcatwisescore.Size = New System.Drawing.Size(744, 103)
        Me.dgcatwisescore.TabIndex = 3
        '
        'sno
        '
        Me.sno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.sno.HeaderText = "S.No."
        Me.sno.Name = "sno"
        Me.sno.ReadOnly = True
        '
        'catg
        '
        Me.catg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.catg.HeaderText = "Category"
        Me.catg.Name = "catg"
        Me.catg.ReadOnly = True
        '
        'scoreobt
        '
        Me.scoreobt.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.scoreobt.HeaderText = "Score Obtained"
        Me.scoreobt.Name = "scoreobt"
        Me.scoreobt.ReadOnly = True
        '
        'butprint
        '
        Me.butprint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butprint.BackColor = System.Drawing.SystemColors.Control
        Me.butprint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butprint.Location = New System.Drawing.Point(15, 7)
        Me.butprint.Name = "butprint"
        Me.butprint.Size = New System.Drawing.Size(128, 29)
        Me.butprint.TabIndex = 2
        Me.butprint.Text = "&Print"
        Me.butprint.UseVisualStyleBackColor = False
        '
        'butsaveres
        '
        Me.butsaveres.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butsaveres.BackColor = System.Drawing.SystemColors.Control
        Me.butsaveres.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsaveres.Location = New System.Drawing.Point(179, 7)
        Me.butsaveres.Name = "butsaveres"
        Me.butsaveres.Size = New System.Drawing.Size(128, 29)
        Me.butsaveres.TabIndex = 1
        Me.butsaveres.Text = "&Save results"
        Me.butsaveres.UseVisualStyleBackColor = False
        '
        'butclose
        '
        Me.butclose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(577, 7)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(128, 29)
        Me.butclose.TabIndex = 0
        Me.butclose.Text = "&Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "D:\MiveMexs\MiveMex\bin\Debug\Help\Examsim.chm"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.MediumOrchid
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(200, 61)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(3, 30)
        Me.TextBox1.TabIndex = 17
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
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnufile, Me.mnuoptions, Me.mnuhelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(750, 24)
        Me.MenuStrip1.TabIndex = 16
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnufile
        '
        Me.mnufile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuexamsim, Me.mnuexit})
        Me.mnufile.Name = "mnufile"
        Me.mnufile.Size = New System.Drawing.Size(37, 20)
        Me.mnufile.Text = "&File"
        '
        'mnuexamsim
        '
        Me.mnuexamsim.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LearnModeToolStripMenuItem1, Me.ExamModeToolStripMenuItem1})
        Me.mnuexamsim.Enabled = False
        Me.mnuexamsim.Name = "mnuexamsim"
        Me.mnuexamsim.Size = New System.Drawing.Size(156, 22)
        Me.mnuexamsim.Text = "Exam Simulator"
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
        'mnuexit
        '
        Me.mnuexit.Name = "mnuexit"
        Me.mnuexit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuexit.Size = New System.Drawing.Size(156, 22)
        Me.mnuexit.Text = "E&xit"
        '
        'mnuoptions
        '
        Me.mnuoptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuprint})
        Me.mnuoptions.Name = "mnuoptions"
        Me.mnuoptions.Size = New System.Drawing.Size(61, 20)
        Me.mnuoptions.Text = "&Options"
        '
        'mnuprint
        '
        Me.mnuprint.Name = "mnuprint"
        Me.mnuprint.Size = New System.Drawing.Size(99, 22)
        Me.mnuprint.Text = "&Print"
        '
        'mnuhelp
        '
        Me.mnuhelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnudiscl, Me.mnucont, Me.mnureg, Me.mnuabout})
        Me.mnuhelp.Name = "mnuhelp"
        Me.mnuhelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuhelp.Text = "&Help"
        '
        'mnudiscl
        '
        Me.mnudiscl.Name = "mnudiscl"
        Me.mnudiscl.Size = New System.Drawing.Size(152, 22)
        Me.mnudiscl.Text = "Disclaimer"
        '
        'mnucont
        '
        Me.mnucont.Name = "mnucont"
        Me.mnucont.Size = New System.Drawing.Size(152, 22)
        Me.mnucont.Text = "Contents"
        '
        'mnureg
        '
        Me.mnureg.Name = "mnureg"
        Me.mnureg.Size = New System.Drawing.Size(152, 22)
        Me.mnureg.Text = "Register"
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'butrevincorques
        '
        Me.butrevincorques.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butrevincorques.BackColor = System.Drawing.SystemColors.Control
        Me.butrevincorques.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butrevincorques.Location = New System.Drawing.Point(342, 7)
        Me.butrevincorques.Name = "butrevincorques"
        Me.butrevincorques.Size = New System.Drawing.Size(180, 28)
        Me.butrevincorques.TabIndex = 27
        Me.butrevincorques.Text = "Review Incorrect questions"
        Me.butrevincorques.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.46667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.53333!))
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.grpexamdet, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.grpscoredetails, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.dgcatwisescore, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblcatwisescoring, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 24)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 182.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(750, 496)
        Me.TableLayoutPanel1.TabIndex = 28
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 87)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(350, 44)
        Me.Panel1.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 36.28571!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 63.71429!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblcandname, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblcname, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(350, 44)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(359, 87)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(388, 44)
        Me.Panel2.TabIndex = 4
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.7835!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 31.95876!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lbldt, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lbldate, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lbltim, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lbltime, 3, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(388, 44)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Panel3
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel3, 2)
        Me.Panel3.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 450)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(744, 43)
        Me.Panel3.TabIndex = 11
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 21.50538!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.71505!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.49462!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 27.55376!))
        Me.TableLayoutPanel4.Controls.Add(Me.butrevincorques, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butsaveres, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butclose, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butprint, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(744, 43)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.PictureBox1, 2)
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(744, 78)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'mnuabout
        '
        Me.mnuabout.Name = "mnuabout"
        Me.mnuabout.Size = New System.Drawing.Size(152, 22)
        Me.mnuabout.Text = "About"
        '
        'frmgrade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(750, 520)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(766, 558)
        Me.Name = "frmgrade"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Grade"
        Me.grpexamdet.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.grpscoredetails.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgcatwisescore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblcandname As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblcname As System.Windows.Forms.Label
    Friend WithEvents lbldt As System.Windows.Forms.Label
    Friend WithEvents lbldate As System.Windows.Forms.Label
    Friend WithEvents lbltim As System.Windows.Forms.Label
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents grpexamdet As System.Windows.Forms.GroupBox
    Friend WithEvents grpscoredetails As System.Windows.Forms.GroupBox
    Friend WithEvents lblcatwisescoring As System.Windows.Forms.Label
    Friend WithEvents dgcatwisescore As System.Windows.Forms.DataGridView
    Friend WithEvents lblres As System.Windows.Forms.Label
    Friend WithEvents lblexamcod As System.Windows.Forms.Label
    Friend WithEvents lblexamtit As System.Windows.Forms.Label
    Friend WithEvents lblpassscore As System.Windows.Forms.Label
    Friend WithEvents lblmaxscore As System.Windows.Forms.Label
    Friend WithEvents lblscoreobt As System.Windows.Forms.Label
    Friend WithEvents butprint As System.Windows.Forms.Button
    Friend WithEvents butsaveres As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents lblresult As System.Windows.Forms.Label
    Friend WithEvents lblexamcode As System.Windows.Forms.Label
    Friend WithEvents lblexamtitle As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents rtxtscale As System.Windows.Forms.RichTextBox
    Friend WithEvents lblperc As System.Windows.Forms.Label
    Friend WithEvents rtxtres As System.Windows.Forms.RichTextBox
    Friend WithEvents rtxtnum As System.Windows.Forms.RichTextBox
    Friend WithEvents txtpassscale As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents LearnModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExamModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnufile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexamsim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LearnModeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExamModeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuoptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuprint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuhelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudiscl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnureg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents butrevincorques As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents sno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents catg As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents scoreobt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mnuabout As System.Windows.Forms.ToolStripMenuItem
End Class
