<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class menu_settings
    Inherits menu_base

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
        Me.ValueControl20 = New CameraAxeRemote.ValueControl
        Me.Button4 = New System.Windows.Forms.Button
        Me.ValueControl1 = New CameraAxeRemote.ValueControl
        Me.ValueControl2 = New CameraAxeRemote.ValueControl
        Me.ValueControl3 = New CameraAxeRemote.ValueControl
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ValueControl20
        '
        Me.ValueControl20.DecimalPresicion = 0
        Me.ValueControl20.Description = "Shutter Lag"
        Me.ValueControl20.Location = New System.Drawing.Point(5, 116)
        Me.ValueControl20.Name = "ValueControl20"
        Me.ValueControl20.Size = New System.Drawing.Size(206, 23)
        Me.ValueControl20.TabIndex = 36
        Me.ValueControl20.Tag = "EEPROM_GENERAL_SHUTTER_LAG"
        Me.ValueControl20.Value = "0"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(248, 58)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(69, 55)
        Me.Button4.TabIndex = 35
        Me.Button4.Text = "send settings"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ValueControl1
        '
        Me.ValueControl1.DecimalPresicion = 0
        Me.ValueControl1.Description = "Backlight"
        Me.ValueControl1.Location = New System.Drawing.Point(5, 29)
        Me.ValueControl1.Name = "ValueControl1"
        Me.ValueControl1.Size = New System.Drawing.Size(206, 23)
        Me.ValueControl1.TabIndex = 34
        Me.ValueControl1.Tag = "EEPROM_GENERAL_LCD_BACKLIGHT"
        Me.ValueControl1.Value = Nothing
        '
        'ValueControl2
        '
        Me.ValueControl2.DecimalPresicion = 0
        Me.ValueControl2.Description = "StartupMode"
        Me.ValueControl2.Location = New System.Drawing.Point(5, 58)
        Me.ValueControl2.Name = "ValueControl2"
        Me.ValueControl2.Size = New System.Drawing.Size(206, 23)
        Me.ValueControl2.TabIndex = 37
        Me.ValueControl2.Tag = "EEPROM_GENERAL_STARTUP_MODE"
        Me.ValueControl2.Value = Nothing
        '
        'ValueControl3
        '
        Me.ValueControl3.DecimalPresicion = 0
        Me.ValueControl3.Description = "Preset Group"
        Me.ValueControl3.Location = New System.Drawing.Point(5, 87)
        Me.ValueControl3.Name = "ValueControl3"
        Me.ValueControl3.Size = New System.Drawing.Size(206, 23)
        Me.ValueControl3.TabIndex = 38
        Me.ValueControl3.Tag = "EEPROM_GENERAL_PRESET_GROUP"
        Me.ValueControl3.Value = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(43, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "CameraAxe settings"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(43, 157)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "program settings"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(90, 174)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox1.TabIndex = 41
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 174)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Comport"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(217, 172)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 23)
        Me.Button2.TabIndex = 44
        Me.Button2.Text = "use selected port"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(7, 305)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(187, 23)
        Me.Button1.TabIndex = 45
        Me.Button1.Text = "send menus to CameraAxe"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.CheckBox12)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.CheckBox11)
        Me.GroupBox1.Controls.Add(Me.CheckBox10)
        Me.GroupBox1.Controls.Add(Me.CheckBox9)
        Me.GroupBox1.Controls.Add(Me.CheckBox8)
        Me.GroupBox1.Controls.Add(Me.CheckBox7)
        Me.GroupBox1.Controls.Add(Me.CheckBox6)
        Me.GroupBox1.Controls.Add(Me.CheckBox5)
        Me.GroupBox1.Controls.Add(Me.CheckBox4)
        Me.GroupBox1.Controls.Add(Me.CheckBox3)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(357, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 337)
        Me.GroupBox1.TabIndex = 46
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "setup for CameraAxe menus"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(102, 283)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 13)
        Me.Label4.TabIndex = 46
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(7, 282)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(90, 17)
        Me.CheckBox12.TabIndex = 11
        Me.CheckBox12.Tag = "USE_DONGLEMENU"
        Me.CheckBox12.Text = "Dongle Menu"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(7, 259)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(118, 17)
        Me.CheckBox11.TabIndex = 10
        Me.CheckBox11.Tag = "USE_ROLLERCOASTERMENU"
        Me.CheckBox11.Text = "Rollorcoaster Menu"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(7, 236)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(98, 17)
        Me.CheckBox10.TabIndex = 9
        Me.CheckBox10.Tag = "USE_FLASH_TEST_MENU"
        Me.CheckBox10.Text = "Flashtest Menu"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(7, 213)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(101, 17)
        Me.CheckBox9.TabIndex = 8
        Me.CheckBox9.Tag = "USE_FIREWORKSMENU"
        Me.CheckBox9.Text = "Fireworks Menu"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(7, 190)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(73, 17)
        Me.CheckBox8.TabIndex = 7
        Me.CheckBox8.Tag = "USE_JOGMENU"
        Me.CheckBox8.Text = "Jog Menu"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(7, 167)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(104, 17)
        Me.CheckBox7.TabIndex = 6
        Me.CheckBox7.Tag = "USE_PANORAMAMENU"
        Me.CheckBox7.Text = "Panorama Menu"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(7, 146)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(93, 17)
        Me.CheckBox6.TabIndex = 5
        Me.CheckBox6.Tag = "USE_STACKERMENU"
        Me.CheckBox6.Text = "Stacker Menu"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(7, 123)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(89, 17)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Tag = "USE_GRAVITYMENU"
        Me.CheckBox5.Text = "Gravity Menu"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(7, 100)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(123, 17)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Tag = "USE_INTERVALOMETERMENU"
        Me.CheckBox4.Text = "Intervalometer Menu"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(7, 77)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(83, 17)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Tag = "USE_VALVEMENU"
        Me.CheckBox3.Text = "Valve Menu"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(7, 54)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Tag = "USE_PROJECTILEMENU"
        Me.CheckBox2.Text = "Projectile Menu"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(7, 31)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(105, 17)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Tag = "USE_ADVANCEDMENU"
        Me.CheckBox1.Text = "Advanced Menu"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(102, 239)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(189, 20)
        Me.TextBox1.TabIndex = 47
        Me.TextBox1.Tag = "arduino_dir"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 239)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Arduino Directory"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(297, 237)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(25, 23)
        Me.Button3.TabIndex = 49
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'menu_settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ValueControl3)
        Me.Controls.Add(Me.ValueControl2)
        Me.Controls.Add(Me.ValueControl20)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.ValueControl1)
        Me.Name = "menu_settings"
        Me.Size = New System.Drawing.Size(560, 344)
        Me.Tag = "MENU_GENERAL_SETTINGS"
        Me.Texta = "Settings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ValueControl20 As CameraAxeRemote.ValueControl
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ValueControl1 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl2 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl3 As CameraAxeRemote.ValueControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

End Class
