Namespace esWord
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkPrint As System.Windows.Forms.CheckBox
	Public WithEvents chkClose As System.Windows.Forms.CheckBox
	Public WithEvents chkSave As System.Windows.Forms.CheckBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents chkFreezeDoc As System.Windows.Forms.CheckBox
	Public WithEvents chkWholeDoc As System.Windows.Forms.CheckBox
	Public WithEvents fraDefaultOptions As System.Windows.Forms.GroupBox
	Public WithEvents chkDisable As System.Windows.Forms.CheckBox
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.chkPrint = New System.Windows.Forms.CheckBox()
        Me.chkClose = New System.Windows.Forms.CheckBox()
        Me.chkSave = New System.Windows.Forms.CheckBox()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.fraDefaultOptions = New System.Windows.Forms.GroupBox()
        Me.chkFreezeDoc = New System.Windows.Forms.CheckBox()
        Me.chkWholeDoc = New System.Windows.Forms.CheckBox()
        Me.chkDisable = New System.Windows.Forms.CheckBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Frame1.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.fraDefaultOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.chkPrint)
        Me.Frame1.Controls.Add(Me.chkClose)
        Me.Frame1.Controls.Add(Me.chkSave)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(16, 176)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(377, 57)
        Me.Frame1.TabIndex = 10
        Me.Frame1.TabStop = False
        Me.Frame1.Text = " Validate Signatures during "
        '
        'chkPrint
        '
        Me.chkPrint.BackColor = System.Drawing.SystemColors.Control
        Me.chkPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrint.Location = New System.Drawing.Point(104, 24)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrint.Size = New System.Drawing.Size(81, 17)
        Me.chkPrint.TabIndex = 4
        Me.chkPrint.Text = "Print"
        Me.chkPrint.UseVisualStyleBackColor = False
        '
        'chkClose
        '
        Me.chkClose.BackColor = System.Drawing.SystemColors.Control
        Me.chkClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkClose.Location = New System.Drawing.Point(192, 24)
        Me.chkClose.Name = "chkClose"
        Me.chkClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkClose.Size = New System.Drawing.Size(89, 17)
        Me.chkClose.TabIndex = 5
        Me.chkClose.Text = "Close"
        Me.chkClose.UseVisualStyleBackColor = False
        Me.chkClose.Visible = False
        '
        'chkSave
        '
        Me.chkSave.BackColor = System.Drawing.SystemColors.Control
        Me.chkSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSave.Location = New System.Drawing.Point(16, 24)
        Me.chkSave.Name = "chkSave"
        Me.chkSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSave.Size = New System.Drawing.Size(81, 17)
        Me.chkSave.TabIndex = 3
        Me.chkSave.Text = "Save"
        Me.chkSave.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.fraDefaultOptions)
        Me.Frame3.Controls.Add(Me.chkDisable)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(16, 9)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(377, 159)
        Me.Frame3.TabIndex = 8
        Me.Frame3.TabStop = False
        Me.Frame3.Text = " Display "
        '
        'fraDefaultOptions
        '
        Me.fraDefaultOptions.BackColor = System.Drawing.SystemColors.Control
        Me.fraDefaultOptions.Controls.Add(Me.chkFreezeDoc)
        Me.fraDefaultOptions.Controls.Add(Me.chkWholeDoc)
        Me.fraDefaultOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDefaultOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDefaultOptions.Location = New System.Drawing.Point(8, 52)
        Me.fraDefaultOptions.Name = "fraDefaultOptions"
        Me.fraDefaultOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDefaultOptions.Size = New System.Drawing.Size(361, 99)
        Me.fraDefaultOptions.TabIndex = 9
        Me.fraDefaultOptions.TabStop = False
        Me.fraDefaultOptions.Text = " Default Options "
        '
        'chkFreezeDoc
        '
        Me.chkFreezeDoc.BackColor = System.Drawing.SystemColors.Control
        Me.chkFreezeDoc.Checked = True
        Me.chkFreezeDoc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFreezeDoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFreezeDoc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFreezeDoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFreezeDoc.Location = New System.Drawing.Point(14, 57)
        Me.chkFreezeDoc.Name = "chkFreezeDoc"
        Me.chkFreezeDoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFreezeDoc.Size = New System.Drawing.Size(333, 29)
        Me.chkFreezeDoc.TabIndex = 2
        Me.chkFreezeDoc.Text = "Freeze Document (Protect document from further modifications)"
        Me.chkFreezeDoc.UseVisualStyleBackColor = False
        '
        'chkWholeDoc
        '
        Me.chkWholeDoc.BackColor = System.Drawing.SystemColors.Control
        Me.chkWholeDoc.Checked = True
        Me.chkWholeDoc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWholeDoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWholeDoc.Enabled = False
        Me.chkWholeDoc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWholeDoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWholeDoc.Location = New System.Drawing.Point(14, 19)
        Me.chkWholeDoc.Name = "chkWholeDoc"
        Me.chkWholeDoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWholeDoc.Size = New System.Drawing.Size(341, 39)
        Me.chkWholeDoc.TabIndex = 1
        Me.chkWholeDoc.Text = "Whole Document (Include complete document for authentication)"
        Me.chkWholeDoc.UseVisualStyleBackColor = False
        '
        'chkDisable
        '
        Me.chkDisable.BackColor = System.Drawing.SystemColors.Control
        Me.chkDisable.Checked = True
        Me.chkDisable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDisable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDisable.Location = New System.Drawing.Point(12, 23)
        Me.chkDisable.Name = "chkDisable"
        Me.chkDisable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisable.Size = New System.Drawing.Size(345, 20)
        Me.chkDisable.TabIndex = 0
        Me.chkDisable.Text = "Do not show Authenticate and Secure window"
        Me.chkDisable.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(329, 249)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(64, 24)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(248, 249)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(64, 24)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'frmSettings
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(411, 283)
        Me.ControlBox = False
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VeldaTix for MS Word - Configuration"
        Me.Frame1.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.fraDefaultOptions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
End Namespace
