<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmHotkeys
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
	Public WithEvents txtDelay As System.Windows.Forms.TextBox
	Public WithEvents cmdTextHotKeys As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdApply As System.Windows.Forms.Button
	Public WithEvents chkCcAlt As System.Windows.Forms.CheckBox
	Public WithEvents chkCcShift As System.Windows.Forms.CheckBox
	Public WithEvents chkCcCtrl As System.Windows.Forms.CheckBox
	Public WithEvents chkCawAlt As System.Windows.Forms.CheckBox
	Public WithEvents chkCawShift As System.Windows.Forms.CheckBox
	Public WithEvents chkCawCtrl As System.Windows.Forms.CheckBox
	Public WithEvents chkHotkeysActivated As System.Windows.Forms.CheckBox
	Public WithEvents cmbCcHotkeyLetter As System.Windows.Forms.ComboBox
	Public WithEvents cmbCawHotkeyLetter As System.Windows.Forms.ComboBox
	Public WithEvents lblDelayTime As System.Windows.Forms.Label
	Public WithEvents lblAlt As System.Windows.Forms.Label
	Public WithEvents lblShift As System.Windows.Forms.Label
	Public WithEvents lblCTRL As System.Windows.Forms.Label
	Public WithEvents lblCleanClipboard As System.Windows.Forms.Label
	Public WithEvents lblCloseAllWin As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHotkeys))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDelay = New System.Windows.Forms.TextBox
        Me.cmdTextHotKeys = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.chkCcAlt = New System.Windows.Forms.CheckBox
        Me.chkCcShift = New System.Windows.Forms.CheckBox
        Me.chkCcCtrl = New System.Windows.Forms.CheckBox
        Me.chkCawAlt = New System.Windows.Forms.CheckBox
        Me.chkCawShift = New System.Windows.Forms.CheckBox
        Me.chkCawCtrl = New System.Windows.Forms.CheckBox
        Me.chkHotkeysActivated = New System.Windows.Forms.CheckBox
        Me.cmbCcHotkeyLetter = New System.Windows.Forms.ComboBox
        Me.cmbCawHotkeyLetter = New System.Windows.Forms.ComboBox
        Me.lblDelayTime = New System.Windows.Forms.Label
        Me.lblAlt = New System.Windows.Forms.Label
        Me.lblShift = New System.Windows.Forms.Label
        Me.lblCTRL = New System.Windows.Forms.Label
        Me.lblCleanClipboard = New System.Windows.Forms.Label
        Me.lblCloseAllWin = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtDelay
        '
        Me.txtDelay.AcceptsReturn = True
        Me.txtDelay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDelay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDelay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDelay.Location = New System.Drawing.Point(16, 101)
        Me.txtDelay.MaxLength = 0
        Me.txtDelay.Name = "txtDelay"
        Me.txtDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDelay.Size = New System.Drawing.Size(41, 19)
        Me.txtDelay.TabIndex = 18
        Me.txtDelay.Text = "300"
        '
        'cmdTextHotKeys
        '
        Me.cmdTextHotKeys.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTextHotKeys.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTextHotKeys.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTextHotKeys.Location = New System.Drawing.Point(16, 128)
        Me.cmdTextHotKeys.Name = "cmdTextHotKeys"
        Me.cmdTextHotKeys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTextHotKeys.Size = New System.Drawing.Size(89, 25)
        Me.cmdTextHotKeys.TabIndex = 17
        Me.cmdTextHotKeys.Text = "Text - Hotkeys"
        Me.cmdTextHotKeys.UseVisualStyleBackColor = False
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(120, 128)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(73, 25)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(208, 128)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdApply
        '
        Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApply.Location = New System.Drawing.Point(296, 128)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApply.Size = New System.Drawing.Size(73, 25)
        Me.cmdApply.TabIndex = 2
        Me.cmdApply.Text = "Apply"
        Me.cmdApply.UseVisualStyleBackColor = False
        '
        'chkCcAlt
        '
        Me.chkCcAlt.BackColor = System.Drawing.SystemColors.Control
        Me.chkCcAlt.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCcAlt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCcAlt.Location = New System.Drawing.Point(272, 48)
        Me.chkCcAlt.Name = "chkCcAlt"
        Me.chkCcAlt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCcAlt.Size = New System.Drawing.Size(17, 17)
        Me.chkCcAlt.TabIndex = 9
        Me.chkCcAlt.Text = "Check7"
        Me.chkCcAlt.UseVisualStyleBackColor = False
        '
        'chkCcShift
        '
        Me.chkCcShift.BackColor = System.Drawing.SystemColors.Control
        Me.chkCcShift.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCcShift.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCcShift.Location = New System.Drawing.Point(217, 48)
        Me.chkCcShift.Name = "chkCcShift"
        Me.chkCcShift.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCcShift.Size = New System.Drawing.Size(17, 17)
        Me.chkCcShift.TabIndex = 8
        Me.chkCcShift.Text = "Check6"
        Me.chkCcShift.UseVisualStyleBackColor = False
        '
        'chkCcCtrl
        '
        Me.chkCcCtrl.BackColor = System.Drawing.SystemColors.Control
        Me.chkCcCtrl.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCcCtrl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCcCtrl.Location = New System.Drawing.Point(163, 48)
        Me.chkCcCtrl.Name = "chkCcCtrl"
        Me.chkCcCtrl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCcCtrl.Size = New System.Drawing.Size(17, 17)
        Me.chkCcCtrl.TabIndex = 7
        Me.chkCcCtrl.Text = "Check5"
        Me.chkCcCtrl.UseVisualStyleBackColor = False
        '
        'chkCawAlt
        '
        Me.chkCawAlt.BackColor = System.Drawing.SystemColors.Control
        Me.chkCawAlt.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCawAlt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCawAlt.Location = New System.Drawing.Point(272, 24)
        Me.chkCawAlt.Name = "chkCawAlt"
        Me.chkCawAlt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCawAlt.Size = New System.Drawing.Size(17, 17)
        Me.chkCawAlt.TabIndex = 5
        Me.chkCawAlt.Text = "Check4"
        Me.chkCawAlt.UseVisualStyleBackColor = False
        '
        'chkCawShift
        '
        Me.chkCawShift.BackColor = System.Drawing.SystemColors.Control
        Me.chkCawShift.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCawShift.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCawShift.Location = New System.Drawing.Point(217, 24)
        Me.chkCawShift.Name = "chkCawShift"
        Me.chkCawShift.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCawShift.Size = New System.Drawing.Size(17, 17)
        Me.chkCawShift.TabIndex = 4
        Me.chkCawShift.Text = "Check3"
        Me.chkCawShift.UseVisualStyleBackColor = False
        '
        'chkCawCtrl
        '
        Me.chkCawCtrl.BackColor = System.Drawing.SystemColors.Control
        Me.chkCawCtrl.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCawCtrl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCawCtrl.Location = New System.Drawing.Point(163, 24)
        Me.chkCawCtrl.Name = "chkCawCtrl"
        Me.chkCawCtrl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCawCtrl.Size = New System.Drawing.Size(17, 17)
        Me.chkCawCtrl.TabIndex = 3
        Me.chkCawCtrl.Text = "Check2"
        Me.chkCawCtrl.UseVisualStyleBackColor = False
        '
        'chkHotkeysActivated
        '
        Me.chkHotkeysActivated.BackColor = System.Drawing.SystemColors.Control
        Me.chkHotkeysActivated.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHotkeysActivated.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHotkeysActivated.Location = New System.Drawing.Point(163, 75)
        Me.chkHotkeysActivated.Name = "chkHotkeysActivated"
        Me.chkHotkeysActivated.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHotkeysActivated.Size = New System.Drawing.Size(198, 17)
        Me.chkHotkeysActivated.TabIndex = 11
        Me.chkHotkeysActivated.Text = "Hotkeys activated"
        Me.chkHotkeysActivated.UseVisualStyleBackColor = False
        '
        'cmbCcHotkeyLetter
        '
        Me.cmbCcHotkeyLetter.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCcHotkeyLetter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCcHotkeyLetter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCcHotkeyLetter.Items.AddRange(New Object() {"F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12"})
        Me.cmbCcHotkeyLetter.Location = New System.Drawing.Point(320, 44)
        Me.cmbCcHotkeyLetter.Name = "cmbCcHotkeyLetter"
        Me.cmbCcHotkeyLetter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCcHotkeyLetter.Size = New System.Drawing.Size(49, 21)
        Me.cmbCcHotkeyLetter.TabIndex = 10
        Me.cmbCcHotkeyLetter.Text = "F11"
        '
        'cmbCawHotkeyLetter
        '
        Me.cmbCawHotkeyLetter.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCawHotkeyLetter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCawHotkeyLetter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCawHotkeyLetter.Items.AddRange(New Object() {"F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12"})
        Me.cmbCawHotkeyLetter.Location = New System.Drawing.Point(320, 20)
        Me.cmbCawHotkeyLetter.Name = "cmbCawHotkeyLetter"
        Me.cmbCawHotkeyLetter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCawHotkeyLetter.Size = New System.Drawing.Size(49, 21)
        Me.cmbCawHotkeyLetter.TabIndex = 6
        Me.cmbCawHotkeyLetter.Text = "F12"
        '
        'lblDelayTime
        '
        Me.lblDelayTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblDelayTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDelayTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDelayTime.Location = New System.Drawing.Point(64, 104)
        Me.lblDelayTime.Name = "lblDelayTime"
        Me.lblDelayTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDelayTime.Size = New System.Drawing.Size(297, 17)
        Me.lblDelayTime.TabIndex = 19
        Me.lblDelayTime.Text = "ms delay between applications"
        '
        'lblAlt
        '
        Me.lblAlt.BackColor = System.Drawing.SystemColors.Control
        Me.lblAlt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAlt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlt.Location = New System.Drawing.Point(267, 8)
        Me.lblAlt.Name = "lblAlt"
        Me.lblAlt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAlt.Size = New System.Drawing.Size(33, 17)
        Me.lblAlt.TabIndex = 16
        Me.lblAlt.Text = "ALT"
        '
        'lblShift
        '
        Me.lblShift.BackColor = System.Drawing.SystemColors.Control
        Me.lblShift.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShift.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShift.Location = New System.Drawing.Point(209, 8)
        Me.lblShift.Name = "lblShift"
        Me.lblShift.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShift.Size = New System.Drawing.Size(57, 17)
        Me.lblShift.TabIndex = 15
        Me.lblShift.Text = "Shift"
        '
        'lblCTRL
        '
        Me.lblCTRL.BackColor = System.Drawing.SystemColors.Control
        Me.lblCTRL.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCTRL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCTRL.Location = New System.Drawing.Point(157, 8)
        Me.lblCTRL.Name = "lblCTRL"
        Me.lblCTRL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCTRL.Size = New System.Drawing.Size(51, 17)
        Me.lblCTRL.TabIndex = 14
        Me.lblCTRL.Text = "CTRL"
        '
        'lblCleanClipboard
        '
        Me.lblCleanClipboard.BackColor = System.Drawing.SystemColors.Control
        Me.lblCleanClipboard.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCleanClipboard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCleanClipboard.Location = New System.Drawing.Point(16, 48)
        Me.lblCleanClipboard.Name = "lblCleanClipboard"
        Me.lblCleanClipboard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCleanClipboard.Size = New System.Drawing.Size(141, 17)
        Me.lblCleanClipboard.TabIndex = 13
        Me.lblCleanClipboard.Text = "Clean clipboard"
        '
        'lblCloseAllWin
        '
        Me.lblCloseAllWin.BackColor = System.Drawing.SystemColors.Control
        Me.lblCloseAllWin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCloseAllWin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCloseAllWin.Location = New System.Drawing.Point(16, 24)
        Me.lblCloseAllWin.Name = "lblCloseAllWin"
        Me.lblCloseAllWin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCloseAllWin.Size = New System.Drawing.Size(135, 17)
        Me.lblCloseAllWin.TabIndex = 12
        Me.lblCloseAllWin.Text = "Close all Windows"
        '
        'frmHotkeys
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(383, 162)
        Me.Controls.Add(Me.txtDelay)
        Me.Controls.Add(Me.cmdTextHotKeys)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.chkCcAlt)
        Me.Controls.Add(Me.chkCcShift)
        Me.Controls.Add(Me.chkCcCtrl)
        Me.Controls.Add(Me.chkCawAlt)
        Me.Controls.Add(Me.chkCawShift)
        Me.Controls.Add(Me.chkCawCtrl)
        Me.Controls.Add(Me.chkHotkeysActivated)
        Me.Controls.Add(Me.cmbCcHotkeyLetter)
        Me.Controls.Add(Me.cmbCawHotkeyLetter)
        Me.Controls.Add(Me.lblDelayTime)
        Me.Controls.Add(Me.lblAlt)
        Me.Controls.Add(Me.lblShift)
        Me.Controls.Add(Me.lblCTRL)
        Me.Controls.Add(Me.lblCleanClipboard)
        Me.Controls.Add(Me.lblCloseAllWin)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHotkeys"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hotkeys"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
