<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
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
        Me.bFont = New System.Windows.Forms.Button()
        Me.lFont = New System.Windows.Forms.Label()
        Me.lSep = New System.Windows.Forms.Label()
        Me.tbSep = New System.Windows.Forms.TextBox()
        Me.lBar = New System.Windows.Forms.Label()
        Me.cbBar = New System.Windows.Forms.ComboBox()
        Me.chkCD = New System.Windows.Forms.CheckBox()
        Me.chkNet = New System.Windows.Forms.CheckBox()
        Me.bOK = New System.Windows.Forms.Button()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.fd = New System.Windows.Forms.FontDialog()
        Me.SuspendLayout()
        '
        'bFont
        '
        Me.bFont.Location = New System.Drawing.Point(12, 12)
        Me.bFont.Name = "bFont"
        Me.bFont.Size = New System.Drawing.Size(140, 27)
        Me.bFont.TabIndex = 0
        Me.bFont.Text = "Font..."
        Me.bFont.UseVisualStyleBackColor = True
        '
        'lFont
        '
        Me.lFont.AutoSize = True
        Me.lFont.Location = New System.Drawing.Point(160, 18)
        Me.lFont.Name = "lFont"
        Me.lFont.Size = New System.Drawing.Size(0, 15)
        Me.lFont.TabIndex = 1
        '
        'lSep
        '
        Me.lSep.AutoSize = True
        Me.lSep.Location = New System.Drawing.Point(12, 53)
        Me.lSep.Name = "lSep"
        Me.lSep.Size = New System.Drawing.Size(60, 15)
        Me.lSep.TabIndex = 2
        Me.lSep.Text = "Separator:"
        '
        'tbSep
        '
        Me.tbSep.Location = New System.Drawing.Point(160, 50)
        Me.tbSep.Name = "tbSep"
        Me.tbSep.Size = New System.Drawing.Size(60, 23)
        Me.tbSep.TabIndex = 3
        '
        'lBar
        '
        Me.lBar.AutoSize = True
        Me.lBar.Location = New System.Drawing.Point(12, 87)
        Me.lBar.Name = "lBar"
        Me.lBar.Size = New System.Drawing.Size(98, 15)
        Me.lBar.TabIndex = 4
        Me.lBar.Text = "Toolbar position:"
        '
        'cbBar
        '
        Me.cbBar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBar.FormattingEnabled = True
        Me.cbBar.Location = New System.Drawing.Point(160, 84)
        Me.cbBar.Name = "cbBar"
        Me.cbBar.Size = New System.Drawing.Size(120, 23)
        Me.cbBar.TabIndex = 5
        '
        'chkCD
        '
        Me.chkCD.AutoSize = True
        Me.chkCD.Location = New System.Drawing.Point(12, 120)
        Me.chkCD.Name = "chkCD"
        Me.chkCD.Size = New System.Drawing.Size(106, 19)
        Me.chkCD.TabIndex = 6
        Me.chkCD.Text = "Show CD drives"
        Me.chkCD.UseVisualStyleBackColor = True
        '
        'chkNet
        '
        Me.chkNet.AutoSize = True
        Me.chkNet.Location = New System.Drawing.Point(12, 148)
        Me.chkNet.Name = "chkNet"
        Me.chkNet.Size = New System.Drawing.Size(135, 19)
        Me.chkNet.TabIndex = 7
        Me.chkNet.Text = "Show network drives"
        Me.chkNet.UseVisualStyleBackColor = True
        '
        'bOK
        '
        Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bOK.Location = New System.Drawing.Point(178, 186)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(80, 27)
        Me.bOK.TabIndex = 8
        Me.bOK.Text = "OK"
        Me.bOK.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(266, 186)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(80, 27)
        Me.bCancel.TabIndex = 9
        Me.bCancel.Text = "Cancel"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'Options
        '
        Me.AcceptButton = Me.bOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(358, 225)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bOK)
        Me.Controls.Add(Me.chkNet)
        Me.Controls.Add(Me.chkCD)
        Me.Controls.Add(Me.cbBar)
        Me.Controls.Add(Me.lBar)
        Me.Controls.Add(Me.tbSep)
        Me.Controls.Add(Me.lSep)
        Me.Controls.Add(Me.lFont)
        Me.Controls.Add(Me.bFont)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bFont As System.Windows.Forms.Button
    Friend WithEvents lFont As System.Windows.Forms.Label
    Friend WithEvents lSep As System.Windows.Forms.Label
    Friend WithEvents tbSep As System.Windows.Forms.TextBox
    Friend WithEvents lBar As System.Windows.Forms.Label
    Friend WithEvents cbBar As System.Windows.Forms.ComboBox
    Friend WithEvents chkCD As System.Windows.Forms.CheckBox
    Friend WithEvents chkNet As System.Windows.Forms.CheckBox
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents fd As System.Windows.Forms.FontDialog
End Class
