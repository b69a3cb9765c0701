<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmnotes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmnotes))
        Me.txtnotes = New System.Windows.Forms.TextBox
        Me.butsave = New System.Windows.Forms.Button
        Me.butcancel = New System.Windows.Forms.Button
        Me.butdel = New System.Windows.Forms.Button
        Me.grpnotesqid = New System.Windows.Forms.GroupBox
        Me.lbltime = New System.Windows.Forms.Label
        Me.lblnoteqid = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpnotesqid.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtnotes
        '
        Me.txtnotes.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnotes.Location = New System.Drawing.Point(40, 55)
        Me.txtnotes.Multiline = True
        Me.txtnotes.Name = "txtnotes"
        Me.txtnotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtnotes.Size = New System.Drawing.Size(284, 263)
        Me.txtnotes.TabIndex = 0
        Me.txtnotes.Text = "Click here to add notes for this question."
        '
        'butsave
        '
        Me.butsave.BackColor = System.Drawing.SystemColors.Control
        Me.butsave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsave.Location = New System.Drawing.Point(137, 336)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(86, 29)
        Me.butsave.TabIndex = 1
        Me.butsave.Text = "&Save"
        Me.butsave.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(238, 336)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(86, 29)
        Me.butcancel.TabIndex = 2
        Me.butcancel.Text = "&Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'butdel
        '
        Me.butdel.BackColor = System.Drawing.SystemColors.Control
        Me.butdel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdel.Location = New System.Drawing.Point(39, 336)
        Me.butdel.Name = "butdel"
        Me.butdel.Size = New System.Drawing.Size(86, 29)
        Me.butdel.TabIndex = 3
        Me.butdel.Text = "&Delete"
        Me.butdel.UseVisualStyleBackColor = False
        '
        'grpnotesqid
        '
        Me.grpnotesqid.Controls.Add(Me.lbltime)
        Me.grpnotesqid.Controls.Add(Me.lblnoteqid)
        Me.grpnotesqid.Controls.Add(Me.Label1)
        Me.grpnotesqid.Location = New System.Drawing.Point(39, 9)
        Me.grpnotesqid.Name = "grpnotesqid"
        Me.grpnotesqid.Size = New System.Drawing.Size(285, 40)
        Me.grpnotesqid.TabIndex = 6
        Me.grpnotesqid.TabStop = False
        '
        'lbltime
        '
        Me.lbltime.AutoSize = True
        Me.lbltime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(205, 16)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(39, 16)
        Me.lbltime.TabIndex = 2
        Me.lbltime.Text = "Time"
        '
        'lblnoteqid
        '
        Me.lblnoteqid.AutoSize = True
        Me.lblnoteqid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnoteqid.Location = New System.Drawing.Point(93, 17)
        Me.lblnoteqid.Name = "lblnoteqid"
        Me.lblnoteqid.Size = New System.Drawing.Size(27, 16)
        Me.lblnoteqid.TabIndex = 1
        Me.lblnoteqid.Text = "qid"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Question Id :"
        '
        'frmnotes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(372, 382)
        Me.Controls.Add(Me.grpnotesqid)
        Me.Controls.Add(Me.butdel)
        Me.Controls.Add(Me.butcancel)
        Me.Controls.Add(Me.butsave)
        Me.Controls.Add(Me.txtnotes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmnotes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Notes"
        Me.grpnotesqid.ResumeLayout(False)
        Me.grpnotesqid.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtnotes As System.Windows.Forms.TextBox
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents butdel As System.Windows.Forms.Button
    Friend WithEvents grpnotesqid As System.Windows.Forms.GroupBox
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents lblnoteqid As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
