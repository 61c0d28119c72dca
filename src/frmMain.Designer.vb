<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.gdvGIP = New System.Windows.Forms.DataGridView()
        Me.msMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.msDatabaseSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrFileWatcher = New System.Windows.Forms.Timer(Me.components)
        Me.gdvTEAMS = New System.Windows.Forms.DataGridView()
        Me.gbx_GIP = New System.Windows.Forms.GroupBox()
        Me.gbx_TEAMS = New System.Windows.Forms.GroupBox()
        Me.gbx_LOGS = New System.Windows.Forms.GroupBox()
        Me.btnTimerCntrl = New System.Windows.Forms.Button()
        Me.lblTimerState = New System.Windows.Forms.Label()
        Me.lstLOGs = New System.Windows.Forms.ListBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        CType(Me.gdvGIP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.msMenuStrip.SuspendLayout()
        CType(Me.gdvTEAMS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbx_GIP.SuspendLayout()
        Me.gbx_TEAMS.SuspendLayout()
        Me.gbx_LOGS.SuspendLayout()
        Me.SuspendLayout()
        '
        'gdvGIP
        '
        Me.gdvGIP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvGIP.Location = New System.Drawing.Point(6, 19)
        Me.gdvGIP.Name = "gdvGIP"
        Me.gdvGIP.Size = New System.Drawing.Size(837, 75)
        Me.gdvGIP.TabIndex = 1
        '
        'msMenuStrip
        '
        Me.msMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msDatabaseSettings})
        Me.msMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.msMenuStrip.Name = "msMenuStrip"
        Me.msMenuStrip.Size = New System.Drawing.Size(856, 24)
        Me.msMenuStrip.TabIndex = 4
        Me.msMenuStrip.Text = "MenuStrip1"
        '
        'msDatabaseSettings
        '
        Me.msDatabaseSettings.Name = "msDatabaseSettings"
        Me.msDatabaseSettings.Size = New System.Drawing.Size(58, 20)
        Me.msDatabaseSettings.Text = "Settings"
        '
        'tmrFileWatcher
        '
        Me.tmrFileWatcher.Interval = 3000
        '
        'gdvTEAMS
        '
        Me.gdvTEAMS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvTEAMS.Location = New System.Drawing.Point(6, 19)
        Me.gdvTEAMS.Name = "gdvTEAMS"
        Me.gdvTEAMS.Size = New System.Drawing.Size(837, 93)
        Me.gdvTEAMS.TabIndex = 5
        '
        'gbx_GIP
        '
        Me.gbx_GIP.Controls.Add(Me.gdvGIP)
        Me.gbx_GIP.Location = New System.Drawing.Point(0, 27)
        Me.gbx_GIP.Name = "gbx_GIP"
        Me.gbx_GIP.Size = New System.Drawing.Size(849, 100)
        Me.gbx_GIP.TabIndex = 6
        Me.gbx_GIP.TabStop = False
        Me.gbx_GIP.Text = "Game In Progress Table"
        '
        'gbx_TEAMS
        '
        Me.gbx_TEAMS.Controls.Add(Me.gdvTEAMS)
        Me.gbx_TEAMS.Location = New System.Drawing.Point(0, 133)
        Me.gbx_TEAMS.Name = "gbx_TEAMS"
        Me.gbx_TEAMS.Size = New System.Drawing.Size(849, 118)
        Me.gbx_TEAMS.TabIndex = 7
        Me.gbx_TEAMS.TabStop = False
        Me.gbx_TEAMS.Text = "Team Totals"
        '
        'gbx_LOGS
        '
        Me.gbx_LOGS.Controls.Add(Me.btnTimerCntrl)
        Me.gbx_LOGS.Controls.Add(Me.lblTimerState)
        Me.gbx_LOGS.Controls.Add(Me.lstLOGs)
        Me.gbx_LOGS.Location = New System.Drawing.Point(0, 257)
        Me.gbx_LOGS.Name = "gbx_LOGS"
        Me.gbx_LOGS.Size = New System.Drawing.Size(849, 126)
        Me.gbx_LOGS.TabIndex = 8
        Me.gbx_LOGS.TabStop = False
        Me.gbx_LOGS.Text = "Logs"
        '
        'btnTimerCntrl
        '
        Me.btnTimerCntrl.Location = New System.Drawing.Point(754, 91)
        Me.btnTimerCntrl.Name = "btnTimerCntrl"
        Me.btnTimerCntrl.Size = New System.Drawing.Size(75, 23)
        Me.btnTimerCntrl.TabIndex = 2
        Me.btnTimerCntrl.Text = "Start / Stop"
        Me.btnTimerCntrl.UseVisualStyleBackColor = True
        '
        'lblTimerState
        '
        Me.lblTimerState.Location = New System.Drawing.Point(753, 75)
        Me.lblTimerState.Name = "lblTimerState"
        Me.lblTimerState.Size = New System.Drawing.Size(75, 23)
        Me.lblTimerState.TabIndex = 1
        Me.lblTimerState.Text = "State"
        '
        'lstLOGs
        '
        Me.lstLOGs.FormattingEnabled = True
        Me.lstLOGs.Location = New System.Drawing.Point(6, 19)
        Me.lstLOGs.Name = "lstLOGs"
        Me.lstLOGs.Size = New System.Drawing.Size(738, 95)
        Me.lstLOGs.TabIndex = 0
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipTitle = "Dak to UDP"
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(856, 391)
        Me.Controls.Add(Me.gbx_LOGS)
        Me.Controls.Add(Me.gbx_TEAMS)
        Me.Controls.Add(Me.gbx_GIP)
        Me.Controls.Add(Me.msMenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.msMenuStrip
        Me.MaximumSize = New System.Drawing.Size(864, 418)
        Me.MinimumSize = New System.Drawing.Size(864, 418)
        Me.Name = "frmMain"
        Me.Text = "Dak to UDP"
        CType(Me.gdvGIP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.msMenuStrip.ResumeLayout(False)
        Me.msMenuStrip.PerformLayout()
        CType(Me.gdvTEAMS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbx_GIP.ResumeLayout(False)
        Me.gbx_TEAMS.ResumeLayout(False)
        Me.gbx_LOGS.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gdvGIP As System.Windows.Forms.DataGridView
    Friend WithEvents msMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents msDatabaseSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrFileWatcher As System.Windows.Forms.Timer
    Friend WithEvents gdvTEAMS As System.Windows.Forms.DataGridView
    Friend WithEvents gbx_GIP As System.Windows.Forms.GroupBox
    Friend WithEvents gbx_TEAMS As System.Windows.Forms.GroupBox
    Friend WithEvents gbx_LOGS As System.Windows.Forms.GroupBox
    Friend WithEvents lstLOGs As System.Windows.Forms.ListBox
    Friend WithEvents btnTimerCntrl As System.Windows.Forms.Button
    Friend WithEvents lblTimerState As System.Windows.Forms.Label
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon

End Class
