<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsimlet1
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.panelqid = New System.Windows.Forms.Panel
        Me.lbltime = New System.Windows.Forms.Label
        Me.lblsimqid = New System.Windows.Forms.Label
        Me.lblsimletqid = New System.Windows.Forms.Label
        Me.panelsimletques = New System.Windows.Forms.FlowLayoutPanel
        Me.lblsimletdes = New System.Windows.Forms.Label
        Me.lblsimletques = New System.Windows.Forms.Label
        Me.panelsubques = New System.Windows.Forms.FlowLayoutPanel
        Me.lblselquesnum = New System.Windows.Forms.Label
        Me.panelansoption = New System.Windows.Forms.FlowLayoutPanel
        Me.lblsubques = New System.Windows.Forms.Label
        Me.panelnav = New System.Windows.Forms.Panel
        Me.butshowans = New System.Windows.Forms.Button
        Me.butexpln = New System.Windows.Forms.Button
        Me.butclose = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panelqid.SuspendLayout()
        Me.panelsimletques.SuspendLayout()
        Me.panelsubques.SuspendLayout()
        Me.panelansoption.SuspendLayout()
        Me.panelnav.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.panelqid, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.panelsimletques, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelsubques, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.panelansoption, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.panelnav, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 53.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(772, 459)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'panelqid
        '
        Me.panelqid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelqid.Controls.Add(Me.lbltime)
        Me.panelqid.Controls.Add(Me.lblsimqid)
        Me.panelqid.Controls.Add(Me.lblsimletqid)
        Me.panelqid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelqid.Location = New System.Drawing.Point(3, 3)
        Me.panelqid.Name = "panelqid"
        Me.panelqid.Size = New System.Drawing.Size(766, 40)
        Me.panelqid.TabIndex = 0
        '
        'lbltime
        '
        Me.lbltime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbltime.AutoSize = True
        Me.lbltime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(680, 11)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(0, 16)
        Me.lbltime.TabIndex = 2
        '
        'lblsimqid
        '
        Me.lblsimqid.AutoSize = True
        Me.lblsimqid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsimqid.Location = New System.Drawing.Point(95, 11)
        Me.lblsimqid.Name = "lblsimqid"
        Me.lblsimqid.Size = New System.Drawing.Size(27, 16)
        Me.lblsimqid.TabIndex = 1
        Me.lblsimqid.Text = "qid"
        '
        'lblsimletqid
        '
        Me.lblsimletqid.AutoSize = True
        Me.lblsimletqid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsimletqid.Location = New System.Drawing.Point(8, 11)
        Me.lblsimletqid.Name = "lblsimletqid"
        Me.lblsimletqid.Size = New System.Drawing.Size(81, 16)
        Me.lblsimletqid.TabIndex = 0
        Me.lblsimletqid.Text = "Question Id :"
        '
        'panelsimletques
        '
        Me.panelsimletques.AutoScroll = True
        Me.panelsimletques.BackColor = System.Drawing.Color.Snow
        Me.panelsimletques.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelsimletques.Controls.Add(Me.lblsimletdes)
        Me.panelsimletques.Controls.Add(Me.lblsimletques)
        Me.panelsimletques.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelsimletques.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.panelsimletques.Location = New System.Drawing.Point(3, 49)
        Me.panelsimletques.Name = "panelsimletques"
        Me.panelsimletques.Padding = New System.Windows.Forms.Padding(5)
        Me.panelsimletques.Size = New System.Drawing.Size(766, 120)
        Me.panelsimletques.TabIndex = 1
        Me.panelsimletques.WrapContents = False
        '
        'lblsimletdes
        '
        Me.lblsimletdes.AutoSize = True
        Me.lblsimletdes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsimletdes.Location = New System.Drawing.Point(8, 8)
        Me.lblsimletdes.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.lblsimletdes.Name = "lblsimletdes"
        Me.lblsimletdes.Size = New System.Drawing.Size(0, 16)
        Me.lblsimletdes.TabIndex = 0
        '
        'lblsimletques
        '
        Me.lblsimletques.AutoSize = True
        Me.lblsimletques.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsimletques.Location = New System.Drawing.Point(8, 34)
        Me.lblsimletques.Name = "lblsimletques"
        Me.lblsimletques.Size = New System.Drawing.Size(0, 16)
        Me.lblsimletques.TabIndex = 1
        '
        'panelsubques
        '
        Me.panelsubques.AutoScroll = True
        Me.panelsubques.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelsubques.Controls.Add(Me.lblselquesnum)
        Me.panelsubques.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelsubques.Location = New System.Drawing.Point(3, 175)
        Me.panelsubques.Name = "panelsubques"
        Me.panelsubques.Padding = New System.Windows.Forms.Padding(5, 3, 5, 0)
        Me.panelsubques.Size = New System.Drawing.Size(766, 40)
        Me.panelsubques.TabIndex = 2
        '
        'lblselquesnum
        '
        Me.lblselquesnum.AutoSize = True
        Me.lblselquesnum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselquesnum.Location = New System.Drawing.Point(8, 9)
        Me.lblselquesnum.Margin = New System.Windows.Forms.Padding(3, 6, 10, 0)
        Me.lblselquesnum.Name = "lblselquesnum"
        Me.lblselquesnum.Size = New System.Drawing.Size(76, 16)
        Me.lblselquesnum.TabIndex = 0
        Me.lblselquesnum.Text = "Questions :"
        '
        'panelansoption
        '
        Me.panelansoption.AutoScroll = True
        Me.panelansoption.BackColor = System.Drawing.Color.Snow
        Me.panelansoption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelansoption.Controls.Add(Me.lblsubques)
        Me.panelansoption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelansoption.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.panelansoption.Location = New System.Drawing.Point(3, 221)
        Me.panelansoption.Name = "panelansoption"
        Me.panelansoption.Padding = New System.Windows.Forms.Padding(5)
        Me.panelansoption.Size = New System.Drawing.Size(766, 182)
        Me.panelansoption.TabIndex = 3
        Me.panelansoption.WrapContents = False
        '
        'lblsubques
        '
        Me.lblsubques.AutoSize = True
        Me.lblsubques.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubques.Location = New System.Drawing.Point(8, 8)
        Me.lblsubques.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.lblsubques.Name = "lblsubques"
        Me.lblsubques.Size = New System.Drawing.Size(0, 16)
        Me.lblsubques.TabIndex = 0
        '
        'panelnav
        '
        Me.panelnav.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelnav.Controls.Add(Me.butshowans)
        Me.panelnav.Controls.Add(Me.butexpln)
        Me.panelnav.Controls.Add(Me.butclose)
        Me.panelnav.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelnav.Location = New System.Drawing.Point(3, 409)
        Me.panelnav.Name = "panelnav"
        Me.panelnav.Size = New System.Drawing.Size(766, 47)
        Me.panelnav.TabIndex = 4
        '
        'butshowans
        '
        Me.butshowans.BackColor = System.Drawing.SystemColors.Control
        Me.butshowans.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butshowans.Location = New System.Drawing.Point(8, 8)
        Me.butshowans.Name = "butshowans"
        Me.butshowans.Size = New System.Drawing.Size(114, 29)
        Me.butshowans.TabIndex = 0
        Me.butshowans.Text = "&Show Answer"
        Me.butshowans.UseVisualStyleBackColor = False
        '
        'butexpln
        '
        Me.butexpln.BackColor = System.Drawing.SystemColors.Control
        Me.butexpln.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexpln.Location = New System.Drawing.Point(130, 8)
        Me.butexpln.Name = "butexpln"
        Me.butexpln.Size = New System.Drawing.Size(94, 29)
        Me.butexpln.TabIndex = 2
        Me.butexpln.Text = "&Flash Card"
        Me.butexpln.UseVisualStyleBackColor = False
        '
        'butclose
        '
        Me.butclose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(668, 8)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(88, 29)
        Me.butclose.TabIndex = 1
        Me.butclose.Text = "&Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'frmsimlet1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(772, 459)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MinimizeBox = False
        Me.Name = "frmsimlet1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Simlet"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.panelqid.ResumeLayout(False)
        Me.panelqid.PerformLayout()
        Me.panelsimletques.ResumeLayout(False)
        Me.panelsimletques.PerformLayout()
        Me.panelsubques.ResumeLayout(False)
        Me.panelsubques.PerformLayout()
        Me.panelansoption.ResumeLayout(False)
        Me.panelansoption.PerformLayout()
        Me.panelnav.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelqid As System.Windows.Forms.Panel
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents lblsimqid As System.Windows.Forms.Label
    Friend WithEvents lblsimletqid As System.Windows.Forms.Label
    Friend WithEvents panelsimletques As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblsimletdes As System.Windows.Forms.Label
    Friend WithEvents lblsimletques As System.Windows.Forms.Label
    Friend WithEvents panelsubques As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblselquesnum As System.Windows.Forms.Label
    Friend WithEvents panelansoption As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblsubques As System.Windows.Forms.Label
    Friend WithEvents panelnav As System.Windows.Forms.Panel
    Friend WithEvents butshowans As System.Windows.Forms.Button
    Friend WithEvents butexpln As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class
