<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrint))
        Me.TipProdId = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblProdId = New System.Windows.Forms.Label
        Me.TipOrder = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblOrder = New System.Windows.Forms.Label
        Me.TipEmail = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblEmail = New System.Windows.Forms.Label
        Me.TipPrintFile = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdPrintFile = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.lblPid = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TipProdId
        '
        Me.TipProdId.AutoPopDelay = 5000
        Me.TipProdId.InitialDelay = 300
        Me.TipProdId.IsBalloon = True
        Me.TipProdId.ReshowDelay = 100
        '
        'lblProdId
        '
        Me.lblProdId.AutoSize = True
        Me.lblProdId.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProdId.Location = New System.Drawing.Point(79, 62)
        Me.lblProdId.Name = "lblProdId"
        Me.lblProdId.Size = New System.Drawing.Size(70, 16)
        Me.lblProdId.TabIndex = 0
        Me.lblProdId.Text = "Product ID"
        Me.TipProdId.SetToolTip(Me.lblProdId, "This is automatically generated based on your system")
        '
        'TipOrder
        '
        Me.TipOrder.AutoPopDelay = 5000
        Me.TipOrder.InitialDelay = 300
        Me.TipOrder.IsBalloon = True
        Me.TipOrder.ReshowDelay = 100
        '
        'lblOrder
        '
        Me.lblOrder.AutoSize = True
        Me.lblOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrder.Location = New System.Drawing.Point(79, 109)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(159, 16)
        Me.lblOrder.TabIndex = 1
        Me.lblOrder.Text = "Order Reference Number"
        Me.TipOrder.SetToolTip(Me.lblOrder, "This is the number obtained after placing a confirmed order." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please refer to th" & _
                "e e-mail received from the credit card processor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for Order Reference Number")
        '
        'TipEmail
        '
        Me.TipEmail.AutoPopDelay = 5000
        Me.TipEmail.InitialDelay = 300
        Me.TipEmail.IsBalloon = True
        Me.TipEmail.ReshowDelay = 100
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.Location = New System.Drawing.Point(79, 159)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(58, 16)
        Me.lblEmail.TabIndex = 2
        Me.lblEmail.Text = "Email ID"
        Me.TipEmail.SetToolTip(Me.lblEmail, "Please use the same E-mail id that was used " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "while ordering the product")
        '
        'TipPrintFile
        '
        Me.TipPrintFile.AutoPopDelay = 5000
        Me.TipPrintFile.InitialDelay = 300
        Me.TipPrintFile.IsBalloon = True
        Me.TipPrintFile.ReshowDelay = 100
        '
        'cmdPrintFile
        '
        Me.cmdPrintFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrintFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintFile.Location = New System.Drawing.Point(85, 218)
        Me.cmdPrintFile.Name = "cmdPrintFile"
        Me.cmdPrintFile.Size = New System.Drawing.Size(153, 28)
        Me.cmdPrintFile.TabIndex = 6
        Me.cmdPrintFile.Text = "Print To File"
        Me.TipPrintFile.SetToolTip(Me.cmdPrintFile, "Use this option to save the order details to a file." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You can then send the details by" & _
                " e-mail to receive " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the activation key. ")
        Me.cmdPrintFile.UseVisualStyleBackColor = False
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(366, 218)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(135, 28)
        Me.cmdExit.TabIndex = 7
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(256, 156)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(231, 22)
        Me.TextBox2.TabIndex = 5
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(256, 103)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(231, 22)
        Me.TextBox1.TabIndex = 4
        '
        'lblPid
        '
        Me.lblPid.AutoSize = True
        Me.lblPid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPid.Location = New System.Drawing.Point(253, 62)
        Me.lblPid.Name = "lblPid"
        Me.lblPid.Size = New System.Drawing.Size(68, 16)
        Me.lblPid.TabIndex = 3
        Me.lblPid.Text = "Product id"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblProdId)
        Me.Panel1.Controls.Add(Me.cmdExit)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.cmdPrintFile)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.lblPid)
        Me.Panel1.Controls.Add(Me.lblOrder)
        Me.Panel1.Controls.Add(Me.lblEmail)
        Me.Panel1.Location = New System.Drawing.Point(22, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(613, 277)
        Me.Panel1.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(2, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Order Details"
        '
        'frmPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(655, 322)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manual Activation"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdPrintFile As System.Windows.Forms.Button
    Friend WithEvents TipPrintFile As System.Windows.Forms.ToolTip
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lblPid As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents TipEmail As System.Windows.Forms.ToolTip
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents TipOrder As System.Windows.Forms.ToolTip
    Friend WithEvents lblProdId As System.Windows.Forms.Label
    Friend WithEvents TipProdId As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
