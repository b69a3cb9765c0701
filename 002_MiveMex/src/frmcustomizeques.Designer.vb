<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcustomizeques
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcustomizeques))
        Me.lblcust = New System.Windows.Forms.Label
        Me.butsaveclose = New System.Windows.Forms.Button
        Me.butcancel = New System.Windows.Forms.Button
        Me.datagrdcustomize = New System.Windows.Forms.DataGridView
        Me.colsno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colcat = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colnoques = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.datagrdcustomize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblcust
        '
        Me.lblcust.AutoSize = True
        Me.lblcust.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcust.Location = New System.Drawing.Point(26, 36)
        Me.lblcust.Name = "lblcust"
        Me.lblcust.Size = New System.Drawing.Size(548, 16)
        Me.lblcust.TabIndex = 0
        Me.lblcust.Text = "Customize the question categories for the exam by checking or unchecking the categ" & _
            "ory---->" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'butsaveclose
        '
        Me.butsaveclose.BackColor = System.Drawing.SystemColors.Control
        Me.butsaveclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsaveclose.Location = New System.Drawing.Point(492, 323)
        Me.butsaveclose.Name = "butsaveclose"
        Me.butsaveclose.Size = New System.Drawing.Size(118, 29)
        Me.butsaveclose.TabIndex = 2
        Me.butsaveclose.Text = "&Save and Close"
        Me.butsaveclose.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(365, 323)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(118, 29)
        Me.butcancel.TabIndex = 3
        Me.butcancel.Text = "&Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'datagrdcustomize
        '
        Me.datagrdcustomize.AllowUserToAddRows = False
        Me.datagrdcustomize.AllowUserToDeleteRows = False
        Me.datagrdcustomize.BackgroundColor = System.Drawing.Color.GhostWhite
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.datagrdcustomize.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.datagrdcustomize.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.datagrdcustomize.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colsno, Me.colcat, Me.colnoques})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.datagrdcustomize.DefaultCellStyle = DataGridViewCellStyle2
        Me.datagrdcustomize.Location = New System.Drawing.Point(37, 67)
        Me.datagrdcustomize.Name = "datagrdcustomize"
        Me.datagrdcustomize.ReadOnly = True
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datagrdcustomize.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.datagrdcustomize.Size = New System.Drawing.Size(573, 235)
        Me.datagrdcustomize.TabIndex = 4
        '
        'colsno
        '
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colsno.DefaultCellStyle = DataGridViewCellStyle4
        Me.colsno.HeaderText = "S.No"
        Me.colsno.Name = "colsno"
        Me.colsno.ReadOnly = True
        Me.colsno.Width = 50
        '
        'colcat
        '
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colcat.DefaultCellStyle = DataGridViewCellStyle5
        Me.colcat.HeaderText = "Category"
        Me.colcat.Name = "colcat"
        Me.colcat.ReadOnly = True
        Me.colcat.Width = 280
        '
        'colnoques
        '
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colnoques.DefaultCellStyle = DataGridViewCellStyle6
        Me.colnoques.HeaderText = "No.of Question Available"
        Me.colnoques.Name = "colnoques"
        Me.colnoques.ReadOnly = True
        Me.colnoques.Width = 200
        '
        'frmcustomizeques
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(646, 368)
        Me.Controls.Add(Me.datagrdcustomize)
        Me.Controls.Add(Me.butcancel)
        Me.Controls.Add(Me.butsaveclose)
        Me.Controls.Add(Me.lblcust)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmcustomizeques"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customize Questions"
        CType(Me.datagrdcustomize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblcust As System.Windows.Forms.Label
    Friend WithEvents butsaveclose As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents datagrdcustomize As System.Windows.Forms.DataGridView
    Friend WithEvents colsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colcat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colnoques As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
