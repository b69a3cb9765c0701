<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexhibit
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbltime = New System.Windows.Forms.Label
        Me.picexhibit = New System.Windows.Forms.PictureBox
        Me.butclose = New System.Windows.Forms.Button
        CType(Me.picexhibit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbltime
        '
        Me.lbltime.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbltime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Text = "Time"
        '
        'picexhibit
        '
        Me.picexhibit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picexhibit.Name = "picexhibit"
        Me.picexhibit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picexhibit.TabStop = False
        '
        'butclose
        '
        Me.butclose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.butclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 0
        Me.butclose.Text = "&Close"
        '
        'frmexhibit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.CancelButton = Me.butclose
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.picexhibit)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.lbltime)
        Me.Name = "frmexhibit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exhibit"
        CType(Me.picexhibit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents picexhibit As System.Windows.Forms.PictureBox
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class
