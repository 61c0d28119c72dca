<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class diaSettings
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.gbxDatabase = New System.Windows.Forms.GroupBox()
        Me.btnBrowseDB = New System.Windows.Forms.Button()
        Me.txtDBPath = New System.Windows.Forms.TextBox()
        Me.ofd_OpenDB = New System.Windows.Forms.OpenFileDialog()
        Me.gbxNetwork = New System.Windows.Forms.GroupBox()
        Me.txtTargetIP = New System.Windows.Forms.TextBox()
        Me.txtTargetPort = New System.Windows.Forms.TextBox()
        Me.lblTargetIP = New System.Windows.Forms.Label()
        Me.lblTargetPort = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbxDatabase.SuspendLayout()
        Me.gbxNetwork.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(407, 165)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'gbxDatabase
        '
        Me.gbxDatabase.Controls.Add(Me.btnBrowseDB)
        Me.gbxDatabase.Controls.Add(Me.txtDBPath)
        Me.gbxDatabase.Location = New System.Drawing.Point(3, 3)
        Me.gbxDatabase.Name = "gbxDatabase"
        Me.gbxDatabase.Size = New System.Drawing.Size(526, 57)
        Me.gbxDatabase.TabIndex = 1
        Me.gbxDatabase.TabStop = False
        Me.gbxDatabase.Text = "Path to Daktronics Summary Database (.MBD)"
        '
        'btnBrowseDB
        '
        Me.btnBrowseDB.Location = New System.Drawing.Point(463, 19)
        Me.btnBrowseDB.Name = "btnBrowseDB"
        Me.btnBrowseDB.Size = New System.Drawing.Size(48, 20)
        Me.btnBrowseDB.TabIndex = 1
        Me.btnBrowseDB.Text = "..."
        Me.btnBrowseDB.UseVisualStyleBackColor = True
        '
        'txtDBPath
        '
        Me.txtDBPath.Location = New System.Drawing.Point(9, 19)
        Me.txtDBPath.Name = "txtDBPath"
        Me.txtDBPath.Size = New System.Drawing.Size(448, 20)
        Me.txtDBPath.TabIndex = 0
        '
        'ofd_OpenDB
        '
        Me.ofd_OpenDB.AutoUpgradeEnabled = False
        Me.ofd_OpenDB.FileName = "OpenFileDialog1"
        Me.ofd_OpenDB.Filter = "AccessDB Files|*.mdb"
        Me.ofd_OpenDB.InitialDirectory = "C:\"
        Me.ofd_OpenDB.RestoreDirectory = True
        Me.ofd_OpenDB.ShowHelp = True
        '
        'gbxNetwork
        '
        Me.gbxNetwork.Controls.Add(Me.lblTargetPort)
        Me.gbxNetwork.Controls.Add(Me.lblTargetIP)
        Me.gbxNetwork.Controls.Add(Me.txtTargetPort)
        Me.gbxNetwork.Controls.Add(Me.txtTargetIP)
        Me.gbxNetwork.Location = New System.Drawing.Point(3, 75)
        Me.gbxNetwork.Name = "gbxNetwork"
        Me.gbxNetwork.Size = New System.Drawing.Size(526, 79)
        Me.gbxNetwork.TabIndex = 2
        Me.gbxNetwork.TabStop = False
        Me.gbxNetwork.Text = "Network Settings"
        '
        'txtTargetIP
        '
        Me.txtTargetIP.Location = New System.Drawing.Point(9, 19)
        Me.txtTargetIP.Name = "txtTargetIP"
        Me.txtTargetIP.Size = New System.Drawing.Size(188, 20)
        Me.txtTargetIP.TabIndex = 0
        '
        'txtTargetPort
        '
        Me.txtTargetPort.Location = New System.Drawing.Point(9, 45)
        Me.txtTargetPort.Name = "txtTargetPort"
        Me.txtTargetPort.Size = New System.Drawing.Size(100, 20)
        Me.txtTargetPort.TabIndex = 1
        '
        'lblTargetIP
        '
        Me.lblTargetIP.AutoSize = True
        Me.lblTargetIP.Location = New System.Drawing.Point(203, 22)
        Me.lblTargetIP.Name = "lblTargetIP"
        Me.lblTargetIP.Size = New System.Drawing.Size(51, 13)
        Me.lblTargetIP.TabIndex = 2
        Me.lblTargetIP.Text = "Target IP"
        '
        'lblTargetPort
        '
        Me.lblTargetPort.AutoSize = True
        Me.lblTargetPort.Location = New System.Drawing.Point(115, 48)
        Me.lblTargetPort.Name = "lblTargetPort"
        Me.lblTargetPort.Size = New System.Drawing.Size(26, 13)
        Me.lblTargetPort.TabIndex = 3
        Me.lblTargetPort.Text = "Port"
        '
        'diaSettings
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(565, 206)
        Me.Controls.Add(Me.gbxNetwork)
        Me.Controls.Add(Me.gbxDatabase)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "diaSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbxDatabase.ResumeLayout(False)
        Me.gbxDatabase.PerformLayout()
        Me.gbxNetwork.ResumeLayout(False)
        Me.gbxNetwork.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents gbxDatabase As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowseDB As System.Windows.Forms.Button
    Friend WithEvents txtDBPath As System.Windows.Forms.TextBox
    Friend WithEvents ofd_OpenDB As System.Windows.Forms.OpenFileDialog
    Friend WithEvents gbxNetwork As System.Windows.Forms.GroupBox
    Friend WithEvents lblTargetPort As System.Windows.Forms.Label
    Friend WithEvents lblTargetIP As System.Windows.Forms.Label
    Friend WithEvents txtTargetPort As System.Windows.Forms.TextBox
    Friend WithEvents txtTargetIP As System.Windows.Forms.TextBox

End Class
