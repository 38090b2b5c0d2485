<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClipboardCatcher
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
        Me.components = New System.ComponentModel.Container
        Me.lblState = New System.Windows.Forms.Label
        Me.btnStartStop = New System.Windows.Forms.Button
        Me.btnHistory = New System.Windows.Forms.Button
        Me.btnSettings = New System.Windows.Forms.Button
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuStartStop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuShowHide = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHistory = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblState
        '
        Me.lblState.Location = New System.Drawing.Point(12, 12)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(300, 20)
        '
        'btnStartStop
        '
        Me.btnStartStop.Location = New System.Drawing.Point(12, 40)
        Me.btnStartStop.Name = "btnStartStop"
        Me.btnStartStop.Size = New System.Drawing.Size(96, 28)
        '
        'btnHistory
        '
        Me.btnHistory.Location = New System.Drawing.Point(114, 40)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(96, 28)
        Me.btnHistory.Text = "&History"
        '
        'btnSettings
        '
        Me.btnSettings.Location = New System.Drawing.Point(216, 40)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(96, 28)
        Me.btnSettings.Text = "Se&ttings"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Text = "Clipboard catcher"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStartStop, Me.mnuShowHide, Me.mnuHistory, Me.mnuSettings, Me.mnuExit})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.mnuStartStop.Name = "mnuStartStop"
        Me.mnuShowHide.Name = "mnuShowHide"
        Me.mnuShowHide.Text = "Show/hide window"
        Me.mnuHistory.Name = "mnuHistory"
        Me.mnuHistory.Text = "Clipboard history"
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Text = "Settings"
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Text = "Exit"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'frmClipboardCatcher
        '
        Me.ClientSize = New System.Drawing.Size(324, 80)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.btnStartStop)
        Me.Controls.Add(Me.btnHistory)
        Me.Controls.Add(Me.btnSettings)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmClipboardCatcher"
        Me.Text = "Clipboard catcher"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents btnStartStop As System.Windows.Forms.Button
    Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuStartStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowHide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
