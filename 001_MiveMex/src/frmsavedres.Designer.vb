<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsavedres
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmsavedres))
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgsavedres = New System.Windows.Forms.DataGridView
        Me.butdelete = New System.Windows.Forms.Button
        Me.butclose = New System.Windows.Forms.Button
        Me.lblclickres = New System.Windows.Forms.Label
        CType(Me.dgsavedres, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(227, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Saved Results"
        '
        'dgsavedres
        '
        Me.dgsavedres.AllowUserToAddRows = False
        Me.dgsavedres.AllowUserToDeleteRows = False
        Me.dgsavedres.BackgroundColor = System.Drawing.Color.GhostWhite
        Me.dgsavedres.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgsavedres.Location = New System.Drawing.Point(24, 55)
        Me.dgsavedres.Name = "dgsavedres"
        Me.dgsavedres.ReadOnly = True
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgsavedres.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgsavedres.Size = New System.Drawing.Size(566, 192)
        Me.dgsavedres.TabIndex = 1
        '
        'butdelete
        '
        Me.butdelete.BackColor = System.Drawing.SystemColors.Control
        Me.butdelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdelete.Location = New System.Drawing.Point(405, 273)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(86, 29)
        Me.butdelete.TabIndex = 2
        Me.butdelete.Text = "&Delete"
        Me.butdelete.UseVisualStyleBackColor = False
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(504, 273)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 3
        Me.butclose.Text = "&Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'lblclickres
        '
        Me.lblclickres.AutoSize = True
        Me.lblclickres.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblclickres.Location = New System.Drawing.Point(21, 260)
        Me.lblclickres.Name = "lblclickres"
        Me.lblclickres.Size = New System.Drawing.Size(300, 13)
        Me.lblclickres.TabIndex = 4
        Me.lblclickres.Text = "*Please double-click on any saved result to view  more details."
        '
        'frmsavedres
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(626, 319)
        Me.Controls.Add(Me.lblclickres)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.butdelete)
        Me.Controls.Add(Me.dgsavedres)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmsavedres"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Saved Results"
        CType(Me.dgsavedres, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgsavedres As System.Windows.Forms.DataGridView
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents lblclickres As System.Windows.Forms.Label
End Class
