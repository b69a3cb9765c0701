<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexamconf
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmexamconf))
        Me.grpconf = New System.Windows.Forms.GroupBox
        Me.txtmaxscore = New System.Windows.Forms.TextBox
        Me.txtmaxtime = New System.Windows.Forms.TextBox
        Me.txtpasspercentage = New System.Windows.Forms.TextBox
        Me.txtnoofqusperexam = New System.Windows.Forms.TextBox
        Me.txtnoofexams = New System.Windows.Forms.TextBox
        Me.txtexamname = New System.Windows.Forms.TextBox
        Me.lblmaxscore = New System.Windows.Forms.Label
        Me.lblmaxtime = New System.Windows.Forms.Label
        Me.lblpassperc = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblnoexams = New System.Windows.Forms.Label
        Me.lblexamname = New System.Windows.Forms.Label
        Me.grpqus = New System.Windows.Forms.GroupBox
        Me.lblexpscore = New System.Windows.Forms.Label
        Me.lblintscore = New System.Windows.Forms.Label
        Me.lblbegscore = New System.Windows.Forms.Label
        Me.txtexpscore = New System.Windows.Forms.TextBox
        Me.txtintscore = New System.Windows.Forms.TextBox
        Me.txtbegscore = New System.Windows.Forms.TextBox
        Me.grpexammode = New System.Windows.Forms.GroupBox
        Me.chkexammode = New System.Windows.Forms.CheckBox
        Me.chklearnmode = New System.Windows.Forms.CheckBox
        Me.grppermbut = New System.Windows.Forms.GroupBox
        Me.chkpausetimer = New System.Windows.Forms.CheckBox
        Me.chkreview = New System.Windows.Forms.CheckBox
        Me.chkbookmarkallowed = New System.Windows.Forms.CheckBox
        Me.chkprev = New System.Windows.Forms.CheckBox
        Me.butshowdef = New System.Windows.Forms.Button
        Me.butok = New System.Windows.Forms.Button
        Me.butcancel = New System.Windows.Forms.Button
        Me.grpconf.SuspendLayout()
        Me.grpqus.SuspendLayout()
        Me.grpexammode.SuspendLayout()
        Me.grppermbut.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpconf
        '
        Me.grpconf.BackColor = System.Drawing.Color.GhostWhite
        Me.grpconf.Controls.Add(Me.txtmaxscore)
        Me.grpconf.Controls.Add(Me.txtmaxtime)
        Me.grpconf.Controls.Add(Me.txtpasspercentage)
        Me.grpconf.Controls.Add(Me.txtnoofqusperexam)
        Me.grpconf.Controls.Add(Me.txtnoofexams)
        Me.grpconf.Controls.Add(Me.txtexamname)
        Me.grpconf.Controls.Add(Me.lblmaxscore)
        Me.grpconf.Controls.Add(Me.lblmaxtime)
        Me.grpconf.Controls.Add(Me.lblpassperc)
        Me.grpconf.Controls.Add(Me.Label1)
        Me.grpconf.Controls.Add(Me.lblnoexams)
        Me.grpconf.Controls.Add(Me.lblexamname)
        Me.grpconf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpconf.Location = New System.Drawing.Point(29, 12)
        Me.grpconf.Name = "grpconf"
        Me.grpconf.Size = New System.Drawing.Size(296, 344)
        Me.grpconf.TabIndex = 0
        Me.grpconf.TabStop = False
        Me.grpconf.Text = "Configuration"
        '
        'txtmaxscore
        '
        Me.txtmaxscore.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmaxscore.Location = New System.Drawing.Point(177, 289)
        Me.txtmaxscore.Name = "txtmaxscore"
        Me.txtmaxscore.Size = New System.Drawing.Size(97, 22)
        Me.txtmaxscore.TabIndex = 11
        '
        'txtmaxtime
        '
        Me.txtmaxtime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmaxtime.Location = New System.Drawing.Point(177, 237)
        Me.txtmaxtime.Name = "txtmaxtime"
        Me.txtmaxtime.Size = New System.Drawing.Size(97, 22)
        Me.txtmaxtime.TabIndex = 10
        '
        'txtpasspercentage
        '
        Me.txtpasspercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpasspercentage.Location = New System.Drawing.Point(177, 188)
        Me.txtpasspercentage.Name = "txtpasspercentage"
        Me.txtpasspercentage.Size = New System.Drawing.Size(97, 22)
        Me.txtpasspercentage.TabIndex = 9
        '
        'txtnoofqusperexam
        '
        Me.txtnoofqusperexam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnoofqusperexam.Location = New System.Drawing.Point(177, 134)
        Me.txtnoofqusperexam.Name = "txtnoofqusperexam"
        Me.txtnoofqusperexam.ReadOnly = True
        Me.txtnoofqusperexam.Size = New System.Drawing.Size(97, 22)
        Me.txtnoofqusperexam.TabIndex = 8
        '
        'txtnoofexams
        '
        Me.txtnoofexams.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnoofexams.Location = New System.Drawing.Point(177, 84)
        Me.txtnoofexams.Name = "txtnoofexams"
        Me.txtnoofexams.Size = New System.Drawing.Size(97, 22)
        Me.txtnoofexams.TabIndex = 7
        '
        'txtexamname
        '
        Me.txtexamname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexamname.Location = New System.Drawing.Point(177, 40)
        Me.txtexamname.Name = "txtexamname"
        Me.txtexamname.ReadOnly = True
        Me.txtexamname.Size = New System.Drawing.Size(97, 22)
        Me.txtexamname.TabIndex = 6
        '
        'lblmaxscore
        '
        Me.lblmaxscore.AutoSize = True
        Me.lblmaxscore.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxscore.Location = New System.Drawing.Point(13, 289)
        Me.lblmaxscore.Name = "lblmaxscore"
        Me.lblmaxscore.Size = New System.Drawing.Size(70, 16)
        Me.lblmaxscore.TabIndex = 5
        Me.lblmaxscore.Text = "Max score"
        '
        'lblmaxtime
        '
        Me.lblmaxtime.AutoSize = True
        Me.lblmaxtime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxtime.Location = New System.Drawing.Point(13, 237)
        Me.lblmaxtime.Name = "lblmaxtime"
        Me.lblmaxtime.Size = New System.Drawing.Size(111, 16)
        Me.lblmaxtime.TabIndex = 4
        Me.lblmaxtime.Text = "Max time allowed"
        '
        'lblpassperc
        '
        Me.lblpassperc.AutoSize = True
        Me.lblpassperc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpassperc.Location = New System.Drawing.Point(13, 188)
        Me.lblpassperc.Name = "lblpassperc"
        Me.lblpassperc.Size = New System.Drawing.Size(111, 16)
        Me.lblpassperc.TabIndex = 3
        Me.lblpassperc.Text = "Pass percentage"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 134)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "No of questions per exam"
        '
        'lblnoexams
        '
        Me.lblnoexams.AutoSize = True
        Me.lblnoexams.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnoexams.Location = New System.Drawing.Point(13, 84)
        Me.lblnoexams.Name = "lblnoexams"
        Me.lblnoexams.Size = New System.Drawing.Size(113, 16)
        Me.lblnoexams.TabIndex = 1
        Me.lblnoexams.Text = "Number of exams"
        '
        'lblexamname
        '
        Me.lblexamname.AutoSize = True
        Me.lblexamname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamname.Location = New System.Drawing.Point(13, 40)
        Me.lblexamname.Name = "lblexamname"
        Me.lblexamname.Size = New System.Drawing.Size(82, 16)
        Me.lblexamname.TabIndex = 0
        Me.lblexamname.Text = "Exam Name"
        '
        'grpqus
        '
        Me.grpqus.BackColor = System.Drawing.Color.GhostWhite
        Me.grpqus.Controls.Add(Me.lblexpscore)
        Me.grpqus.Controls.Add(Me.lblintscore)
        Me.grpqus.Controls.Add(Me.lblbegscore)
        Me.grpqus.Controls.Add(Me.txtexpscore)
        Me.grpqus.Controls.Add(Me.txtintscore)
        Me.grpqus.Controls.Add(Me.txtbegscore)
        Me.grpqus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpqus.Location = New System.Drawing.Point(336, 12)
        Me.grpqus.Name = "grpqus"
        Me.grpqus.Size = New System.Drawing.Size(290, 118)
        Me.grpqus.TabIndex = 1
        Me.grpqus.TabStop = False
        Me.grpqus.Text = "Question weightage"
        '
        'lblexpscore
        '
        Me.lblexpscore.AutoSize = True
        Me.lblexpscore.Location = New System.Drawing.Point(16, 84)
        Me.lblexpscore.Name = "lblexpscore"
        Me.lblexpscore.Size = New System.Drawing.Size(83, 16)
        Me.lblexpscore.TabIndex = 5
        Me.lblexpscore.Text = "Expert score"
        '
        'lblintscore
        '
        Me.lblintscore.AutoSize = True
        Me.lblintscore.Location = New System.Drawing.Point(16, 53)
        Me.lblintscore.Name = "lblintscore"
        Me.lblintscore.Size = New System.Drawing.Size(119, 16)
        Me.lblintscore.TabIndex = 4
        Me.lblintscore.Text = "Intermediate score"
        '
        'lblbegscore
        '
        Me.lblbegscore.AutoSize = True
        Me.lblbegscore.Location = New System.Drawing.Point(16, 21)
        Me.lblbegscore.Name = "lblbegscore"
        Me.lblbegscore.Size = New System.Drawing.Size(99, 16)
        Me.lblbegscore.TabIndex = 3
        Me.lblbegscore.Text = "Beginner score"
        '
        'txtexpscore
        '
        Me.txtexpscore.Location = New System.Drawing.Point(172, 84)
        Me.txtexpscore.Name = "txtexpscore"
        Me.txtexpscore.Size = New System.Drawing.Size(65, 22)
        Me.txtexpscore.TabIndex = 2
        '
        'txtintscore
        '
        Me.txtintscore.Location = New System.Drawing.Point(172, 50)
        Me.txtintscore.Name = "txtintscore"
        Me.txtintscore.Size = New System.Drawing.Size(65, 22)
        Me.txtintscore.TabIndex = 1
        '
        'txtbegscore
        '
        Me.txtbegscore.Location = New System.Drawing.Point(172, 18)
        Me.txtbegscore.Name = "txtbegscore"
        Me.txtbegscore.Size = New System.Drawing.Size(65, 22)
        Me.txtbegscore.TabIndex = 0
        '
        'grpexammode
        '
        Me.grpexammode.BackColor = System.Drawing.Color.GhostWhite
        Me.grpexammode.Controls.Add(Me.chkexammode)
        Me.grpexammode.Controls.Add(Me.chklearnmode)
        Me.grpexammode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpexammode.Location = New System.Drawing.Point(336, 136)
        Me.grpexammode.Name = "grpexammode"
        Me.grpexammode.Size = New System.Drawing.Size(290, 86)
        Me.grpexammode.TabIndex = 2
        Me.grpexammode.TabStop = False
        Me.grpexammode.Text = "Allowed exam modes"
        '
        'chkexammode
        '
        Me.chkexammode.AutoSize = True
        Me.chkexammode.Location = New System.Drawing.Point(16, 56)
        Me.chkexammode.Name = "chkexammode"
        Me.chkexammode.Size = New System.Drawing.Size(99, 20)
        Me.chkexammode.TabIndex = 1
        Me.chkexammode.Text = "Exam Mode"
        Me.chkexammode.UseVisualStyleBackColor = True
        '
        'chklearnmode
        '
        Me.chklearnmode.AutoSize = True
        Me.chklearnmode.Location = New System.Drawing.Point(16, 21)
        Me.chklearnmode.Name = "chklearnmode"
        Me.chklearnmode.Size = New System.Drawing.Size(99, 20)
        Me.chklearnmode.TabIndex = 0
        Me.chklearnmode.Text = "Learn Mode"
        Me.chklearnmode.UseVisualStyleBackColor = True
        '
        'grppermbut
        '
        Me.grppermbut.BackColor = System.Drawing.Color.GhostWhite
        Me.grppermbut.Controls.Add(Me.chkpausetimer)
        Me.grppermbut.Controls.Add(Me.chkreview)
        Me.grppermbut.Controls.Add(Me.chkbookmarkallowed)
        Me.grppermbut.Controls.Add(Me.chkprev)
        Me.grppermbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grppermbut.Location = New System.Drawing.Point(335, 228)
        Me.grppermbut.Name = "grppermbut"
        Me.grppermbut.Size = New System.Drawing.Size(290, 128)
        Me.grppermbut.TabIndex = 3
        Me.grppermbut.TabStop = False
        Me.grppermbut.Text = "Permitted buttons"
        '
        'chkpausetimer
        '
        Me.chkpausetimer.AutoSize = True
        Me.chkpausetimer.Location = New System.Drawing.Point(16, 102)
        Me.chkpausetimer.Name = "chkpausetimer"
        Me.chkpausetimer.Size = New System.Drawing.Size(104, 20)
        Me.chkpausetimer.TabIndex = 3
        Me.chkpausetimer.Text = "Pause Timer"
        Me.chkpausetimer.UseVisualStyleBackColor = True
        '
        'chkreview
        '
        Me.chkreview.AutoSize = True
        Me.chkreview.Location = New System.Drawing.Point(16, 73)
        Me.chkreview.Name = "chkreview"
        Me.chkreview.Size = New System.Drawing.Size(72, 20)
        Me.chkreview.TabIndex = 2
        Me.chkreview.Text = "Review"
        Me.chkreview.UseVisualStyleBackColor = True
        '
        'chkbookmarkallowed
        '
        Me.chkbookmarkallowed.AutoSize = True
        Me.chkbookmarkallowed.Location = New System.Drawing.Point(16, 47)
        Me.chkbookmarkallowed.Name = "chkbookmarkallowed"
        Me.chkbookmarkallowed.Size = New System.Drawing.Size(158, 20)
        Me.chkbookmarkallowed.TabIndex = 1
        Me.chkbookmarkallowed.Text = "Bookmarking Allowed"
        Me.chkbookmarkallowed.UseVisualStyleBackColor = True
        '
        'chkprev
        '
        Me.chkprev.AutoSize = True
        Me.chkprev.Location = New System.Drawing.Point(16, 21)
        Me.chkprev.Name = "chkprev"
        Me.chkprev.Size = New System.Drawing.Size(80, 20)
        Me.chkprev.TabIndex = 0
        Me.chkprev.Text = "Previous"
        Me.chkprev.UseVisualStyleBackColor = True
        '
        'butshowdef
        '
        Me.butshowdef.BackColor = System.Drawing.SystemColors.Control
        Me.butshowdef.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butshowdef.Location = New System.Drawing.Point(302, 362)
        Me.butshowdef.Name = "butshowdef"
        Me.butshowdef.Size = New System.Drawing.Size(104, 29)
        Me.butshowdef.TabIndex = 4
        Me.butshowdef.Text = "&Show Default"
        Me.butshowdef.UseVisualStyleBackColor = False
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.Control
        Me.butok.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(412, 362)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(104, 29)
        Me.butok.TabIndex = 5
        Me.butok.Text = "&OK"
        Me.butok.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(522, 362)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(104, 29)
        Me.butcancel.TabIndex = 6
        Me.butcancel.Text = "&Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'frmexamconf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(656, 413)
        Me.Controls.Add(Me.butcancel)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.butshowdef)
        Me.Controls.Add(Me.grppermbut)
        Me.Controls.Add(Me.grpexammode)
        Me.Controls.Add(Me.grpqus)
        Me.Controls.Add(Me.grpconf)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmexamconf"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exam Configuration"
        Me.grpconf.ResumeLayout(False)
        Me.grpconf.PerformLayout()
        Me.grpqus.ResumeLayout(False)
        Me.grpqus.PerformLayout()
        Me.grpexammode.ResumeLayout(False)
        Me.grpexammode.PerformLayout()
        Me.grppermbut.ResumeLayout(False)
        Me.grppermbut.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpconf As System.Windows.Forms.GroupBox
    Friend WithEvents grpqus As System.Windows.Forms.GroupBox
    Friend WithEvents grpexammode As System.Windows.Forms.GroupBox
    Friend WithEvents grppermbut As System.Windows.Forms.GroupBox
    Friend WithEvents lblpassperc As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblnoexams As System.Windows.Forms.Label
    Friend WithEvents lblexamname As System.Windows.Forms.Label
    Friend WithEvents lblmaxscore As System.Windows.Forms.Label
    Friend WithEvents lblmaxtime As System.Windows.Forms.Label
    Friend WithEvents txtmaxscore As System.Windows.Forms.TextBox
    Friend WithEvents txtmaxtime As System.Windows.Forms.TextBox
    Friend WithEvents txtpasspercentage As System.Windows.Forms.TextBox
    Friend WithEvents txtnoofqusperexam As System.Windows.Forms.TextBox
    Friend WithEvents txtnoofexams As System.Windows.Forms.TextBox
    Friend WithEvents txtexamname As System.Windows.Forms.TextBox
    Friend WithEvents txtexpscore As System.Windows.Forms.TextBox
    Friend WithEvents txtintscore As System.Windows.Forms.TextBox
    Friend WithEvents txtbegscore As System.Windows.Forms.TextBox
    Friend WithEvents lblexpscore As System.Windows.Forms.Label
    Friend WithEvents lblintscore As System.Windows.Forms.Label
    Friend WithEvents lblbegscore As System.Windows.Forms.Label
    Friend WithEvents chkbookmarkallowed As System.Windows.Forms.CheckBox
    Friend WithEvents chkprev As System.Windows.Forms.CheckBox
    Friend WithEvents chkreview As System.Windows.Forms.CheckBox
    Friend WithEvents butshowdef As System.Windows.Forms.Button
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents chkexammode As System.Windows.Forms.CheckBox
    Friend WithEvents chklearnmode As System.Windows.Forms.CheckBox
    Friend WithEvents chkpausetimer As System.Windows.Forms.CheckBox
End Class
