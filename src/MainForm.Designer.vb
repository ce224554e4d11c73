<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmd_Apply = New System.Windows.Forms.Button()
        Me.txtSubMainName = New System.Windows.Forms.TextBox()
        Me.txtMainName = New System.Windows.Forms.TextBox()
        Me.lblPes12_Exe = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblFileGet = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_Setting = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btn_NoneChange = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Orginal = New System.Windows.Forms.CheckBox()
        Me.backup = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmd_Apply)
        Me.GroupBox1.Controls.Add(Me.txtSubMainName)
        Me.GroupBox1.Controls.Add(Me.txtMainName)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 144)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(264, 75)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Path Data"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(73, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(186, 14)
        Me.LinkLabel1.TabIndex = 14
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Thank's Tomlin-Vexhart-Corvella"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 14)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "\"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(81, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 14)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "\"
        '
        'cmd_Apply
        '
        Me.cmd_Apply.Location = New System.Drawing.Point(130, 48)
        Me.cmd_Apply.Name = "cmd_Apply"
        Me.cmd_Apply.Size = New System.Drawing.Size(124, 22)
        Me.cmd_Apply.TabIndex = 4
        Me.cmd_Apply.Text = "Apply"
        Me.ToolTip1.SetToolTip(Me.cmd_Apply, "Apply Setting With Choosed Configuration")
        Me.cmd_Apply.UseVisualStyleBackColor = True
        '
        'txtSubMainName
        '
        Me.txtSubMainName.Location = New System.Drawing.Point(97, 21)
        Me.txtSubMainName.MaxLength = 25
        Me.txtSubMainName.Name = "txtSubMainName"
        Me.txtSubMainName.Size = New System.Drawing.Size(157, 22)
        Me.txtSubMainName.TabIndex = 3
        Me.txtSubMainName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSubMainName, "Firstpath\Secondpath")
        '
        'txtMainName
        '
        Me.txtMainName.Location = New System.Drawing.Point(20, 21)
        Me.txtMainName.MaxLength = 6
        Me.txtMainName.Name = "txtMainName"
        Me.txtMainName.Size = New System.Drawing.Size(61, 22)
        Me.txtMainName.TabIndex = 1
        Me.txtMainName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtMainName, "Firstpath\Secondpath")
        '
        'lblPes12_Exe
        '
        Me.lblPes12_Exe.AutoSize = True
        Me.lblPes12_Exe.Location = New System.Drawing.Point(278, 9)
        Me.lblPes12_Exe.Name = "lblPes12_Exe"
        Me.lblPes12_Exe.Size = New System.Drawing.Size(0, 14)
        Me.lblPes12_Exe.TabIndex = 5
        Me.lblPes12_Exe.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Location = New System.Drawing.Point(12, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(128, 128)
        Me.Panel1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Panel1, "Just Drag & Drop The pes2012.exe")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblFileGet})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 286)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(282, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblFileGet
        '
        Me.lblFileGet.Name = "lblFileGet"
        Me.lblFileGet.Size = New System.Drawing.Size(50, 17)
        Me.lblFileGet.Text = "No File !"
        '
        'lbl_Setting
        '
        Me.lbl_Setting.AutoSize = True
        Me.lbl_Setting.Location = New System.Drawing.Point(289, 98)
        Me.lbl_Setting.Name = "lbl_Setting"
        Me.lbl_Setting.Size = New System.Drawing.Size(0, 14)
        Me.lbl_Setting.TabIndex = 6
        Me.lbl_Setting.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Enabled = False
        Me.Panel2.Location = New System.Drawing.Point(148, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(128, 128)
        Me.Panel2.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.Panel2, "Just Drag & Drop The setting.exe")
        '
        'btn_NoneChange
        '
        Me.btn_NoneChange.Appearance = System.Windows.Forms.Appearance.Button
        Me.btn_NoneChange.Location = New System.Drawing.Point(130, 32)
        Me.btn_NoneChange.Name = "btn_NoneChange"
        Me.btn_NoneChange.Size = New System.Drawing.Size(124, 22)
        Me.btn_NoneChange.TabIndex = 12
        Me.btn_NoneChange.Text = "None Change !"
        Me.btn_NoneChange.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.btn_NoneChange, "Change Path Without valid Load - Just Change No Path Load")
        Me.btn_NoneChange.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Orginal)
        Me.GroupBox2.Controls.Add(Me.backup)
        Me.GroupBox2.Controls.Add(Me.btn_NoneChange)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 220)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(264, 60)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Configuration"
        '
        'Orginal
        '
        Me.Orginal.AutoSize = True
        Me.Orginal.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Orginal.Location = New System.Drawing.Point(6, 15)
        Me.Orginal.Name = "Orginal"
        Me.Orginal.Size = New System.Drawing.Size(149, 17)
        Me.Orginal.TabIndex = 14
        Me.Orginal.Text = "Orginal Exe's - Just v1.03"
        Me.Orginal.UseVisualStyleBackColor = True
        '
        'backup
        '
        Me.backup.AutoSize = True
        Me.backup.Location = New System.Drawing.Point(6, 35)
        Me.backup.Name = "backup"
        Me.backup.Size = New System.Drawing.Size(66, 18)
        Me.backup.TabIndex = 13
        Me.backup.Text = "BackUp"
        Me.ToolTip1.SetToolTip(Me.backup, "Create A Backup From Exe's Before Change Data's")
        Me.backup.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipTitle = "SDF Changer 12"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "SDF Changer 12"
        Me.NotifyIcon1.Visible = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(282, 308)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lbl_Setting)
        Me.Controls.Add(Me.lblPes12_Exe)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SDF Changer 2012 v5.0 By LanreLin"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMainName As System.Windows.Forms.TextBox
    Friend WithEvents txtSubMainName As System.Windows.Forms.TextBox
    Friend WithEvents cmd_Apply As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblFileGet As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblPes12_Exe As System.Windows.Forms.Label
    Friend WithEvents lbl_Setting As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_NoneChange As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents backup As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Orginal As System.Windows.Forms.CheckBox

End Class
