<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextHotKeys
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
	Public WithEvents cmdApply As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdAdd As System.Windows.Forms.Button
	Public WithEvents lstKeyAssignments As System.Windows.Forms.ListBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtMacroFile As System.Windows.Forms.TextBox
	Public WithEvents cbxChar As System.Windows.Forms.ComboBox
	Public WithEvents chkShift As System.Windows.Forms.CheckBox
	Public WithEvents chkAlt As System.Windows.Forms.CheckBox
	Public WithEvents chkCTRL As System.Windows.Forms.CheckBox
	Public WithEvents _lblInsertPlus_0 As System.Windows.Forms.Label
	Public WithEvents _lblInsertPlus_1 As System.Windows.Forms.Label
	Public WithEvents _lblInsertPlus_2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTextHotKeys))
		Me.cmdApply = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
		Me.lstKeyAssignments = New System.Windows.Forms.ListBox
		Me.cmdOK = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.txtMacroFile = New System.Windows.Forms.TextBox
		Me.cbxChar = New System.Windows.Forms.ComboBox
		Me.chkShift = New System.Windows.Forms.CheckBox
		Me.chkAlt = New System.Windows.Forms.CheckBox
		Me.chkCTRL = New System.Windows.Forms.CheckBox
		Me._lblInsertPlus_0 = New System.Windows.Forms.Label
		Me._lblInsertPlus_1 = New System.Windows.Forms.Label
		Me._lblInsertPlus_2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
		Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdApply.Location = New System.Drawing.Point(472, 288)
		Me.cmdApply.Name = "cmdApply"
		Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdApply.Size = New System.Drawing.Size(73, 25)
		Me.cmdApply.TabIndex = 9
		Me.cmdApply.Text = "Apply"
		Me.cmdApply.UseVisualStyleBackColor = False
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(392, 288)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
		Me.cmdCancel.TabIndex = 8
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDelete.Location = New System.Drawing.Point(469, 233)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDelete.Size = New System.Drawing.Size(77, 24)
		Me.cmdDelete.TabIndex = 7
		Me.cmdDelete.Text = "Delete"
		Me.cmdDelete.UseVisualStyleBackColor = False
		Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAdd.Location = New System.Drawing.Point(469, 204)
		Me.cmdAdd.Name = "cmdAdd"
		Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAdd.Size = New System.Drawing.Size(77, 24)
		Me.cmdAdd.TabIndex = 6
		Me.cmdAdd.Text = "Add"
		Me.cmdAdd.UseVisualStyleBackColor = False
		Me.lstKeyAssignments.BackColor = System.Drawing.SystemColors.Window
		Me.lstKeyAssignments.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstKeyAssignments.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstKeyAssignments.HorizontalScrollbar = True
		Me.lstKeyAssignments.Items.AddRange(New Object() {"lstKeyAssignments"})
		Me.lstKeyAssignments.Location = New System.Drawing.Point(8, 8)
		Me.lstKeyAssignments.Name = "lstKeyAssignments"
		Me.lstKeyAssignments.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstKeyAssignments.Size = New System.Drawing.Size(539, 173)
		Me.lstKeyAssignments.TabIndex = 10
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(304, 288)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(77, 24)
		Me.cmdOK.TabIndex = 0
		Me.cmdOK.Text = "OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.txtMacroFile)
		Me.Frame1.Controls.Add(Me.cbxChar)
		Me.Frame1.Controls.Add(Me.chkShift)
		Me.Frame1.Controls.Add(Me.chkAlt)
		Me.Frame1.Controls.Add(Me.chkCTRL)
		Me.Frame1.Controls.Add(Me._lblInsertPlus_0)
		Me.Frame1.Controls.Add(Me._lblInsertPlus_1)
		Me.Frame1.Controls.Add(Me._lblInsertPlus_2)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(9, 196)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(450, 80)
		Me.Frame1.TabIndex = 11
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Hotkey Assignment"
		Me.txtMacroFile.AcceptsReturn = True
		Me.txtMacroFile.BackColor = System.Drawing.SystemColors.Window
		Me.txtMacroFile.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMacroFile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacroFile.Location = New System.Drawing.Point(55, 48)
		Me.txtMacroFile.MaxLength = 0
		Me.txtMacroFile.Name = "txtMacroFile"
		Me.txtMacroFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMacroFile.Size = New System.Drawing.Size(384, 20)
		Me.txtMacroFile.TabIndex = 5
		Me.cbxChar.BackColor = System.Drawing.SystemColors.Window
		Me.cbxChar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbxChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbxChar.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cbxChar.Items.AddRange(New Object() {"F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12"})
		Me.cbxChar.Location = New System.Drawing.Point(253, 16)
		Me.cbxChar.Name = "cbxChar"
		Me.cbxChar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cbxChar.Size = New System.Drawing.Size(68, 21)
		Me.cbxChar.TabIndex = 4
		Me.chkShift.BackColor = System.Drawing.SystemColors.Control
		Me.chkShift.Checked = True
		Me.chkShift.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkShift.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShift.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkShift.Location = New System.Drawing.Point(131, 19)
		Me.chkShift.Name = "chkShift"
		Me.chkShift.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShift.Size = New System.Drawing.Size(51, 17)
		Me.chkShift.TabIndex = 2
		Me.chkShift.Text = "SHIFT"
		Me.chkShift.UseVisualStyleBackColor = False
		Me.chkAlt.BackColor = System.Drawing.SystemColors.Control
		Me.chkAlt.Checked = True
		Me.chkAlt.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAlt.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAlt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAlt.Location = New System.Drawing.Point(200, 19)
		Me.chkAlt.Name = "chkAlt"
		Me.chkAlt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAlt.Size = New System.Drawing.Size(40, 17)
		Me.chkAlt.TabIndex = 3
		Me.chkAlt.Text = "ALT"
		Me.chkAlt.UseVisualStyleBackColor = False
		Me.chkCTRL.BackColor = System.Drawing.SystemColors.Control
		Me.chkCTRL.Checked = True
		Me.chkCTRL.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkCTRL.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCTRL.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCTRL.Location = New System.Drawing.Point(71, 19)
		Me.chkCTRL.Name = "chkCTRL"
		Me.chkCTRL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCTRL.Size = New System.Drawing.Size(48, 17)
		Me.chkCTRL.TabIndex = 1
		Me.chkCTRL.Text = "CTRL"
		Me.chkCTRL.UseVisualStyleBackColor = False
		Me._lblInsertPlus_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblInsertPlus_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblInsertPlus_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblInsertPlus_0.Location = New System.Drawing.Point(119, 19)
		Me._lblInsertPlus_0.Name = "_lblInsertPlus_0"
		Me._lblInsertPlus_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblInsertPlus_0.Size = New System.Drawing.Size(7, 16)
		Me._lblInsertPlus_0.TabIndex = 16
		Me._lblInsertPlus_0.Text = "+"
		Me._lblInsertPlus_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblInsertPlus_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblInsertPlus_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblInsertPlus_1.Location = New System.Drawing.Point(188, 19)
		Me._lblInsertPlus_1.Name = "_lblInsertPlus_1"
		Me._lblInsertPlus_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblInsertPlus_1.Size = New System.Drawing.Size(7, 16)
		Me._lblInsertPlus_1.TabIndex = 15
		Me._lblInsertPlus_1.Text = "+"
		Me._lblInsertPlus_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblInsertPlus_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblInsertPlus_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblInsertPlus_2.Location = New System.Drawing.Point(243, 20)
		Me._lblInsertPlus_2.Name = "_lblInsertPlus_2"
		Me._lblInsertPlus_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblInsertPlus_2.Size = New System.Drawing.Size(7, 16)
		Me._lblInsertPlus_2.TabIndex = 14
		Me._lblInsertPlus_2.Text = "+"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(13, 19)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(46, 16)
		Me.Label1.TabIndex = 13
		Me.Label1.Text = "Hotkey:"
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(13, 50)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(70, 13)
		Me.Label2.TabIndex = 12
		Me.Label2.Text = "Text:"
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(553, 319)
		Me.Controls.Add(Me.cmdApply)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdDelete)
		Me.Controls.Add(Me.cmdAdd)
		Me.Controls.Add(Me.lstKeyAssignments)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmTextHotKeys"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Text Hotkeys"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
