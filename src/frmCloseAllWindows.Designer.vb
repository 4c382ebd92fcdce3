<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCloseAllWindows
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents Timer2 As System.Windows.Forms.Timer
    Public WithEvents cmdHide As System.Windows.Forms.Button
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCloseAllWindows))
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdHide = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.NotifyIconCAW = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStripCAW = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPopDefaultCloseAllWin = New System.Windows.Forms.ToolStripMenuItem
        Me.mPopDefaultCleanClipboard = New System.Windows.Forms.ToolStripMenuItem
        Me.mPopSetHotkeys = New System.Windows.Forms.ToolStripMenuItem
        Me.mPopSetWindowsFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mpopAutostart = New System.Windows.Forms.ToolStripMenuItem
        Me.mPopHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mPopAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.mPopExit = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripCAW.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer2
        '
        Me.Timer2.Interval = 1
        '
        'cmdHide
        '
        Me.cmdHide.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHide.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHide.Location = New System.Drawing.Point(12, 116)
        Me.cmdHide.Name = "cmdHide"
        Me.cmdHide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHide.Size = New System.Drawing.Size(41, 20)
        Me.cmdHide.TabIndex = 0
        Me.cmdHide.Text = "Hide"
        Me.cmdHide.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(0, 0)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(250, 148)
        Me.Image1.TabIndex = 1
        Me.Image1.TabStop = False
        '
        'NotifyIconCAW
        '
        Me.NotifyIconCAW.ContextMenuStrip = Me.ContextMenuStripCAW
        Me.NotifyIconCAW.Icon = CType(resources.GetObject("NotifyIconCAW.Icon"), System.Drawing.Icon)
        Me.NotifyIconCAW.Text = "Close all Windows"
        Me.NotifyIconCAW.Visible = True
        '
        'ContextMenuStripCAW
        '
        Me.ContextMenuStripCAW.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPopDefaultCloseAllWin, Me.mPopDefaultCleanClipboard, Me.mPopSetHotkeys, Me.mPopSetWindowsFilter, Me.mpopAutostart, Me.mPopHelp, Me.mPopAbout, Me.mPopExit})
        Me.ContextMenuStripCAW.Name = "ContextMenuStrip1"
        Me.ContextMenuStripCAW.Size = New System.Drawing.Size(224, 180)
        '
        'mPopDefaultCloseAllWin
        '
        Me.mPopDefaultCloseAllWin.Name = "mPopDefaultCloseAllWin"
        Me.mPopDefaultCloseAllWin.Size = New System.Drawing.Size(223, 22)
        Me.mPopDefaultCloseAllWin.Text = "Function: Close all Windows"
        '
        'mPopDefaultCleanClipboard
        '
        Me.mPopDefaultCleanClipboard.Name = "mPopDefaultCleanClipboard"
        Me.mPopDefaultCleanClipboard.Size = New System.Drawing.Size(223, 22)
        Me.mPopDefaultCleanClipboard.Text = "Function: Clean Clipboard"
        '
        'mPopSetHotkeys
        '
        Me.mPopSetHotkeys.Name = "mPopSetHotkeys"
        Me.mPopSetHotkeys.Size = New System.Drawing.Size(223, 22)
        Me.mPopSetHotkeys.Text = "Set Hotkeys"
        '
        'mPopSetWindowsFilter
        '
        Me.mPopSetWindowsFilter.Name = "mPopSetWindowsFilter"
        Me.mPopSetWindowsFilter.Size = New System.Drawing.Size(223, 22)
        Me.mPopSetWindowsFilter.Text = "Set Windows Filter"
        '
        'mpopAutostart
        '
        Me.mpopAutostart.Name = "mpopAutostart"
        Me.mpopAutostart.Size = New System.Drawing.Size(223, 22)
        Me.mpopAutostart.Text = "Autostart Program"
        '
        'mPopHelp
        '
        Me.mPopHelp.Name = "mPopHelp"
        Me.mPopHelp.Size = New System.Drawing.Size(223, 22)
        Me.mPopHelp.Text = "Help"
        '
        'mPopAbout
        '
        Me.mPopAbout.Name = "mPopAbout"
        Me.mPopAbout.Size = New System.Drawing.Size(223, 22)
        Me.mPopAbout.Text = "About"
        '
        'mPopExit
        '
        Me.mPopExit.Name = "mPopExit"
        Me.mPopExit.Size = New System.Drawing.Size(223, 22)
        Me.mPopExit.Text = "Exit"
        '
        'Timer3
        '
        Me.Timer3.Interval = 50
        '
        'frmCloseAllWindows
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(248, 148)
        Me.Controls.Add(Me.cmdHide)
        Me.Controls.Add(Me.Image1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 30)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCloseAllWindows"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Close all Windows V2.1"
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripCAW.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NotifyIconCAW As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStripCAW As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPopDefaultCloseAllWin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPopDefaultCleanClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPopSetHotkeys As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPopSetWindowsFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mpopAutostart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPopHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPopAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPopExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
End Class
