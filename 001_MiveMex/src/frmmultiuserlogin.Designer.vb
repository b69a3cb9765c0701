<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmultiuserlogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmultiuserlogin))
        Me.mnufile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuexit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuhelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnucont = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudisc = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuabout = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkrempass = New System.Windows.Forms.CheckBox
        Me.butedituseract = New System.Windows.Forms.Button
        Me.butenter = New System.Windows.Forms.Button
        Me.butcruseract = New System.Windows.Forms.Button
        Me.txtpasswd = New System.Windows.Forms.TextBox
        Me.cbousername = New System.Windows.Forms.ComboBox
        Me.lblpass = New System.Windows.Forms.Label
        Me.lblselusername = New System.Windows.Forms.Label
        Me.lblcandlogin = New System.Windows.Forms.Label
        Me.butexit = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnufile
        '
        Me.mnufile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuexit})
        Me.mnufile.Name = "mnufile"
        Me.mnufile.Size = New System.Drawing.Size(37, 20)
        Me.mnufile.Text = "File"
        '
        'mnuexit
        '
        Me.mnuexit.Name = "mnuexit"
        Me.mnuexit.Size = New System.Drawing.Size(92, 22)
        Me.mnuexit.Text = "Exit"
        '
        'mnuhelp
        '
        Me.mnuhelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucont, Me.mnudisc, Me.mnuabout})
        Me.mnuhelp.Name = "mnuhelp"
        Me.mnuhelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuhelp.Text = "Help"
        '
        'mnucont
        '
        Me.mnucont.Name = "mnucont"
        Me.mnucont.Size = New System.Drawing.Size(129, 22)
        Me.mnucont.Text = "Contents"
        '
        'mnudisc
        '
        Me.mnudisc.Name = "mnudisc"
        Me.mnudisc.Size = New System.Drawing.Size(129, 22)
        Me.mnudisc.Text = "Disclaimer"
        '
        'mnuabout
        '
        Me.mnuabout.Name = "mnuabout"
        Me.mnuabout.Size = New System.Drawing.Size(129, 22)
        Me.mnuabout.Text = "About"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.chkrempass)
        Me.Panel1.Controls.Add(Me.butedituseract)
        Me.Panel1.Controls.Add(Me.butenter)
        Me.Panel1.Controls.Add(Me.butcruseract)
        Me.Panel1.Controls.Add(Me.txtpasswd)
        Me.Panel1.Controls.Add(Me.cbousername)
        Me.Panel1.Controls.Add(Me.lblpass)
        Me.Panel1.Controls.Add(Me.lblselusername)
        Me.Panel1.Location = New System.Drawing.Point(43, 48)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(581, 213)
        Me.Panel1.TabIndex = 1
        '
        'chkrempass
        '
        Me.chkrempass.AutoSize = True
        Me.chkrempass.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkrempass.Location = New System.Drawing.Point(180, 107)
        Me.chkrempass.Name = "chkrempass"
        Me.chkrempass.Size = New System.Drawing.Size(158, 20)
        Me.chkrempass.TabIndex = 7
        Me.chkrempass.Text = "Remember Password"
        Me.chkrempass.UseVisualStyleBackColor = True
        '
        'butedituseract
        '
        Me.butedituseract.BackColor = System.Drawing.SystemColors.Control
        Me.butedituseract.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butedituseract.Location = New System.Drawing.Point(199, 149)
        Me.butedituseract.Name = "butedituseract"
        Me.butedituseract.Size = New System.Drawing.Size(174, 29)
        Me.butedituseract.TabIndex = 6
        Me.butedituseract.Text = "Edit/Remove &user account"
        Me.butedituseract.UseVisualStyleBackColor = False
        '
        'butenter
        '
        Me.butenter.BackColor = System.Drawing.SystemColors.Control
        Me.butenter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butenter.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butenter.Location = New System.Drawing.Point(383, 149)
        Me.butenter.Name = "butenter"
        Me.butenter.Size = New System.Drawing.Size(174, 29)
        Me.butenter.TabIndex = 5
        Me.butenter.Text = "&Enter"
        Me.butenter.UseVisualStyleBackColor = False
        '
        'butcruseract
        '
        Me.butcruseract.BackColor = System.Drawing.SystemColors.Control
        Me.butcruseract.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcruseract.Location = New System.Drawing.Point(12, 149)
        Me.butcruseract.Name = "butcruseract"
        Me.butcruseract.Size = New System.Drawing.Size(174, 29)
        Me.butcruseract.TabIndex = 4
        Me.butcruseract.Text = "&Create user account"
        Me.butcruseract.UseVisualStyleBackColor = False
        '
        'txtpasswd
        '
        Me.txtpasswd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpasswd.Location = New System.Drawing.Point(263, 64)
        Me.txtpasswd.Name = "txtpasswd"
        Me.txtpasswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpasswd.Size = New System.Drawing.Size(138, 22)
        Me.txtpasswd.TabIndex = 3
        '
        'cbousername
        '
        Me.cbousername.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbousername.FormattingEnabled = True
        Me.cbousername.Location = New System.Drawing.Point(263, 24)
        Me.cbousername.Name = "cbousername"
        Me.cbousername.Size = New System.Drawing.Size(139, 24)
        Me.cbousername.TabIndex = 2
        Me.cbousername.Text = "[SELECT]"
        '
        'lblpass
        '
        Me.lblpass.AutoSize = True
        Me.lblpass.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpass.Location = New System.Drawing.Point(139, 67)
        Me.lblpass.Name = "lblpass"
        Me.lblpass.Size = New System.Drawing.Size(68, 16)
        Me.lblpass.TabIndex = 1
        Me.lblpass.Text = "Password"
        '
        'lblselusername
        '
        Me.lblselusername.AutoSize = True
        Me.lblselusername.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselusername.Location = New System.Drawing.Point(78, 27)
        Me.lblselusername.Name = "lblselusername"
        Me.lblselusername.Size = New System.Drawing.Size(129, 16)
        Me.lblselusername.TabIndex = 0
        Me.lblselusername.Text = "Select a User Name"
        '
        'lblcandlogin
        '
        Me.lblcandlogin.AutoSize = True
        Me.lblcandlogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcandlogin.ForeColor = System.Drawing.Color.DimGray
        Me.lblcandlogin.Location = New System.Drawing.Point(246, 9)
        Me.lblcandlogin.Name = "lblcandlogin"
        Me.lblcandlogin.Size = New System.Drawing.Size(129, 18)
        Me.lblcandlogin.TabIndex = 2
        Me.lblcandlogin.Text = "Candidate Login"
        '
        'butexit
        '
        Me.butexit.BackColor = System.Drawing.SystemColors.Control
        Me.butexit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexit.Location = New System.Drawing.Point(538, 280)
        Me.butexit.Name = "butexit"
        Me.butexit.Size = New System.Drawing.Size(86, 29)
        Me.butexit.TabIndex = 3
        Me.butexit.Text = "E&xit"
        Me.butexit.UseVisualStyleBackColor = False
        '
        'frmmultiuserlogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(663, 328)
        Me.Controls.Add(Me.butexit)
        Me.Controls.Add(Me.lblcandlogin)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmmultiuserlogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnufile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuhelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudisc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuabout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblcandlogin As System.Windows.Forms.Label
    Friend WithEvents txtpasswd As System.Windows.Forms.TextBox
    Friend WithEvents cbousername As System.Windows.Forms.ComboBox
    Friend WithEvents lblpass As System.Windows.Forms.Label
    Friend WithEvents lblselusername As System.Windows.Forms.Label
    Friend WithEvents butenter As System.Windows.Forms.Button
    Friend WithEvents butcruseract As System.Windows.Forms.Button
    Friend WithEvents butexit As System.Windows.Forms.Button
    Friend WithEvents butedituseract As System.Windows.Forms.Button
    Friend WithEvents chkrempass As System.Windows.Forms.CheckBox
End Class
