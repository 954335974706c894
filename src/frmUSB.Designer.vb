<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUSB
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUSB))
        Me.Lbl_time = New System.Windows.Forms.Label()
        Me.while1 = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Btn_msg = New System.Windows.Forms.Button()
        Me.Btn_clr = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ts11 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Bar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.Ts3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Ts2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Btn_save = New System.Windows.Forms.Button()
        Me.msg_run = New System.Windows.Forms.Timer(Me.components)
        Me.Btn_def = New System.Windows.Forms.Button()
        Me.Btn_info = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Check_tim = New System.Windows.Forms.CheckBox()
        Me.Btn_hlp = New System.Windows.Forms.Button()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_time
        '
        Me.Lbl_time.AutoSize = True
        Me.Lbl_time.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_time.Enabled = False
        Me.Lbl_time.Font = New System.Drawing.Font("ECATech", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_time.Location = New System.Drawing.Point(9, 11)
        Me.Lbl_time.Name = "Lbl_time"
        Me.Lbl_time.Size = New System.Drawing.Size(36, 16)
        Me.Lbl_time.TabIndex = 1
        Me.Lbl_time.Text = "Time"
        '
        'while1
        '
        Me.while1.Enabled = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 85)
        Me.TextBox1.MaxLength = 60
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(330, 70)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text = " Enter Your Text Here!"
        '
        'Btn_msg
        '
        Me.Btn_msg.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Btn_msg.Location = New System.Drawing.Point(104, 170)
        Me.Btn_msg.Name = "Btn_msg"
        Me.Btn_msg.Size = New System.Drawing.Size(60, 30)
        Me.Btn_msg.TabIndex = 4
        Me.Btn_msg.Text = "Test Msg"
        Me.ToolTip1.SetToolTip(Me.Btn_msg, "Test Current Text")
        Me.Btn_msg.UseVisualStyleBackColor = False
        '
        'Btn_clr
        '
        Me.Btn_clr.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Btn_clr.Location = New System.Drawing.Point(58, 170)
        Me.Btn_clr.Name = "Btn_clr"
        Me.Btn_clr.Size = New System.Drawing.Size(40, 30)
        Me.Btn_clr.TabIndex = 5
        Me.Btn_clr.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.Btn_clr, "Clear Text Field")
        Me.Btn_clr.UseVisualStyleBackColor = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ts11, Me.Bar1, Me.Ts3, Me.Ts2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 212)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(354, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ts11
        '
        Me.ts11.AutoSize = False
        Me.ts11.Name = "ts11"
        Me.ts11.Size = New System.Drawing.Size(90, 17)
        Me.ts11.Text = "Max Length 60"
        Me.ts11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ts11.ToolTipText = "Text Length"
        '
        'Bar1
        '
        Me.Bar1.AutoSize = False
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Bar1.Size = New System.Drawing.Size(110, 16)
        '
        'Ts3
        '
        Me.Ts3.AutoSize = False
        Me.Ts3.Name = "Ts3"
        Me.Ts3.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Ts3.Size = New System.Drawing.Size(70, 17)
        Me.Ts3.Text = "Message 00"
        Me.Ts3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Ts3.ToolTipText = "Current Message"
        '
        'Ts2
        '
        Me.Ts2.Name = "Ts2"
        Me.Ts2.Size = New System.Drawing.Size(82, 17)
        Me.Ts2.Text = "Disconnected!"
        Me.Ts2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Ts2.ToolTipText = "Usb Info"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Message 0 - Enter Your Text Below!  ", "Message 1 - Enter Your Text Below!  ", "Message 2 - Enter Your Text Below!  ", "Message 3 - Enter Your Text Below!  ", "Message 4 - Enter Your Text Below!  ", "Message 5 - Enter Your Text Below!  ", "Message 6 - Enter Your Text Below!  ", "Message 7 - Enter Your Text Below!  ", "Message 8 - Enter Your Text Below!  ", "Message 9 - Enter Your Text Below!  "})
        Me.ComboBox1.Location = New System.Drawing.Point(12, 44)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(330, 21)
        Me.ComboBox1.TabIndex = 7
        Me.ComboBox1.Text = "Select Text to Edit"
        '
        'Btn_save
        '
        Me.Btn_save.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Btn_save.Location = New System.Drawing.Point(12, 170)
        Me.Btn_save.Name = "Btn_save"
        Me.Btn_save.Size = New System.Drawing.Size(40, 30)
        Me.Btn_save.TabIndex = 8
        Me.Btn_save.Text = "Save"
        Me.ToolTip1.SetToolTip(Me.Btn_save, "Save Message")
        Me.Btn_save.UseVisualStyleBackColor = False
        '
        'msg_run
        '
        Me.msg_run.Interval = 1
        '
        'Btn_def
        '
        Me.Btn_def.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Btn_def.Location = New System.Drawing.Point(170, 170)
        Me.Btn_def.Name = "Btn_def"
        Me.Btn_def.Size = New System.Drawing.Size(85, 30)
        Me.Btn_def.TabIndex = 10
        Me.Btn_def.Text = "Set as Default"
        Me.ToolTip1.SetToolTip(Me.Btn_def, "Set Message as Default")
        Me.Btn_def.UseVisualStyleBackColor = False
        '
        'Btn_info
        '
        Me.Btn_info.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Btn_info.Location = New System.Drawing.Point(305, 170)
        Me.Btn_info.Name = "Btn_info"
        Me.Btn_info.Size = New System.Drawing.Size(37, 30)
        Me.Btn_info.TabIndex = 11
        Me.Btn_info.Text = "Info"
        Me.ToolTip1.SetToolTip(Me.Btn_info, "About")
        Me.Btn_info.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'Check_tim
        '
        Me.Check_tim.AutoSize = True
        Me.Check_tim.Location = New System.Drawing.Point(257, 12)
        Me.Check_tim.Name = "Check_tim"
        Me.Check_tim.Size = New System.Drawing.Size(85, 17)
        Me.Check_tim.TabIndex = 9
        Me.Check_tim.Text = "Enable Time"
        Me.ToolTip1.SetToolTip(Me.Check_tim, "Show Time On Display")
        Me.Check_tim.UseVisualStyleBackColor = True
        '
        'Btn_hlp
        '
        Me.Btn_hlp.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Btn_hlp.Location = New System.Drawing.Point(262, 170)
        Me.Btn_hlp.Name = "Btn_hlp"
        Me.Btn_hlp.Size = New System.Drawing.Size(37, 30)
        Me.Btn_hlp.TabIndex = 12
        Me.Btn_hlp.Text = "Help"
        Me.ToolTip1.SetToolTip(Me.Btn_hlp, "Help")
        Me.Btn_hlp.UseVisualStyleBackColor = False
        '
        'frmUSB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(354, 234)
        Me.Controls.Add(Me.Btn_hlp)
        Me.Controls.Add(Me.Btn_info)
        Me.Controls.Add(Me.Btn_def)
        Me.Controls.Add(Me.Check_tim)
        Me.Controls.Add(Me.Btn_save)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Btn_clr)
        Me.Controls.Add(Me.Btn_msg)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Lbl_time)
        Me.Enabled = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmUSB"
        Me.Text = "DorroZa™ - MDSP 2015 "
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_time As System.Windows.Forms.Label
    Friend WithEvents while1 As System.Windows.Forms.Timer
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Btn_msg As System.Windows.Forms.Button
    Friend WithEvents Btn_clr As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ts11 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Ts2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Bar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_save As System.Windows.Forms.Button
    Friend WithEvents msg_run As System.Windows.Forms.Timer
    Friend WithEvents Ts3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Btn_def As System.Windows.Forms.Button
    Friend WithEvents Btn_info As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Check_tim As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_hlp As System.Windows.Forms.Button

End Class
