<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frminfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frminfo))
        Me.txtinfo = New System.Windows.Forms.TextBox
        Me.butok = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtinfo
        '
        Me.txtinfo.BackColor = System.Drawing.SystemColors.Window
        Me.txtinfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtinfo.Location = New System.Drawing.Point(30, 33)
        Me.txtinfo.Multiline = True
        Me.txtinfo.Name = "txtinfo"
        Me.txtinfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtinfo.Size = New System.Drawing.Size(348, 239)
        Me.txtinfo.TabIndex = 1
        Me.txtinfo.Text = resources.GetString("txtinfo.Text")
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.Control
        Me.butok.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(292, 287)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(86, 29)
        Me.butok.TabIndex = 0
        Me.butok.Text = "&OK"
        Me.butok.UseVisualStyleBackColor = False
        '
        'frminfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(404, 339)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.txtinfo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frminfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Info"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtinfo As System.Windows.Forms.TextBox
    Friend WithEvents butok As System.Windows.Forms.Button
End Class
