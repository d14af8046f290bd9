<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class menu_advanced
    Inherits CameraAxeRemote.menu_base

    'Windows Form Designer generated code 
    Friend WithEvents ValueControl26 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl25 As CameraAxeRemote.ValueControl
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ValueControl9 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl8 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl24 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl23 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl7 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl6 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl22 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl21 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl5 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl4 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl3 As CameraAxeRemote.ValueControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ValueControl2 As CameraAxeRemote.ValueControl
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer 
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ValueControl26 = New CameraAxeRemote.ValueControl
        Me.ValueControl25 = New CameraAxeRemote.ValueControl
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.ValueControl9 = New CameraAxeRemote.ValueControl
        Me.ValueControl8 = New CameraAxeRemote.ValueControl
        Me.ValueControl24 = New CameraAxeRemote.ValueControl
        Me.ValueControl23 = New CameraAxeRemote.ValueControl
        Me.ValueControl7 = New CameraAxeRemote.ValueControl
        Me.ValueControl6 = New CameraAxeRemote.ValueControl
        Me.ValueControl22 = New CameraAxeRemote.ValueControl
        Me.ValueControl21 = New CameraAxeRemote.ValueControl
        Me.ValueControl5 = New CameraAxeRemote.ValueControl
        Me.ValueControl4 = New CameraAxeRemote.ValueControl
        Me.ValueControl3 = New CameraAxeRemote.ValueControl
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ValueControl2 = New CameraAxeRemote.ValueControl
        Me.SuspendLayout()
        '
        'ValueControl26
        '
        Me.ValueControl26.DecimalPresicion = 1
        Me.ValueControl26.Description = "Bulb"
        Me.ValueControl26.Location = New System.Drawing.Point(268, 109)
        Me.ValueControl26.Name = "ValueControl26"
        Me.ValueControl26.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl26.TabIndex = 69
        Me.ValueControl26.Tag = "EEPROM_ADV_DEVICE_CYCLE2"
        Me.ValueControl26.Value = "2"
        '
        'ValueControl25
        '
        Me.ValueControl25.DecimalPresicion = 1
        Me.ValueControl25.Description = "Bulb"
        Me.ValueControl25.Location = New System.Drawing.Point(58, 109)
        Me.ValueControl25.Name = "ValueControl25"
        Me.ValueControl25.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl25.TabIndex = 68
        Me.ValueControl25.Tag = "EEPROM_ADV_DEVICE_CYCLE1"
        Me.ValueControl25.Value = "2"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(135, 175)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "Sensor 1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(319, 175)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "Sensor 2"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(492, 121)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(69, 55)
        Me.Button5.TabIndex = 65
        Me.Button5.Text = "send settings"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'ValueControl9
        '
        Me.ValueControl9.DecimalPresicion = 0
        Me.ValueControl9.Description = "Power"
        Me.ValueControl9.Location = New System.Drawing.Point(268, 249)
        Me.ValueControl9.Name = "ValueControl9"
        Me.ValueControl9.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl9.TabIndex = 64
        Me.ValueControl9.Tag = "EEPROM_ADV_SENSOR_POWER2"
        Me.ValueControl9.Value = Nothing
        '
        'ValueControl8
        '
        Me.ValueControl8.DecimalPresicion = 0
        Me.ValueControl8.Description = "Power"
        Me.ValueControl8.Location = New System.Drawing.Point(58, 249)
        Me.ValueControl8.Name = "ValueControl8"
        Me.ValueControl8.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl8.TabIndex = 63
        Me.ValueControl8.Tag = "EEPROM_ADV_SENSOR_POWER1"
        Me.ValueControl8.Value = Nothing
        '
        'ValueControl24
        '
        Me.ValueControl24.DecimalPresicion = 0
        Me.ValueControl24.Description = "Trigger Val"
        Me.ValueControl24.Location = New System.Drawing.Point(268, 220)
        Me.ValueControl24.Name = "ValueControl24"
        Me.ValueControl24.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl24.TabIndex = 62
        Me.ValueControl24.Tag = "EEPROM_ADV_SENSOR_TRIG_VAL2"
        Me.ValueControl24.Value = "700"
        '
        'ValueControl23
        '
        Me.ValueControl23.DecimalPresicion = 0
        Me.ValueControl23.Description = "Trigger Val"
        Me.ValueControl23.Location = New System.Drawing.Point(58, 220)
        Me.ValueControl23.Name = "ValueControl23"
        Me.ValueControl23.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl23.TabIndex = 61
        Me.ValueControl23.Tag = "EEPROM_ADV_SENSOR_TRIG_VAL1"
        Me.ValueControl23.Value = "700"
        '
        'ValueControl7
        '
        Me.ValueControl7.DecimalPresicion = 0
        Me.ValueControl7.Description = "Trig Typ"
        Me.ValueControl7.Location = New System.Drawing.Point(268, 191)
        Me.ValueControl7.Name = "ValueControl7"
        Me.ValueControl7.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl7.TabIndex = 60
        Me.ValueControl7.Tag = "EEPROM_ADV_SENSOR_LOW_HIGH_THRESH2"
        Me.ValueControl7.Value = Nothing
        '
        'ValueControl6
        '
        Me.ValueControl6.DecimalPresicion = 0
        Me.ValueControl6.Description = "Trig Typ"
        Me.ValueControl6.Location = New System.Drawing.Point(58, 191)
        Me.ValueControl6.Name = "ValueControl6"
        Me.ValueControl6.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl6.TabIndex = 59
        Me.ValueControl6.Tag = "EEPROM_ADV_SENSOR_LOW_HIGH_THRESH1"
        Me.ValueControl6.Value = Nothing
        '
        'ValueControl22
        '
        Me.ValueControl22.DecimalPresicion = 1
        Me.ValueControl22.Description = "Delay ms"
        Me.ValueControl22.Location = New System.Drawing.Point(268, 80)
        Me.ValueControl22.Name = "ValueControl22"
        Me.ValueControl22.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl22.TabIndex = 58
        Me.ValueControl22.Tag = "EEPROM_ADV_DEVICE_DELAY2"
        Me.ValueControl22.Value = "0"
        '
        'ValueControl21
        '
        Me.ValueControl21.DecimalPresicion = 1
        Me.ValueControl21.Description = "Delay ms"
        Me.ValueControl21.Location = New System.Drawing.Point(58, 80)
        Me.ValueControl21.Name = "ValueControl21"
        Me.ValueControl21.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl21.TabIndex = 57
        Me.ValueControl21.Tag = "EEPROM_ADV_DEVICE_DELAY1"
        Me.ValueControl21.Value = "0"
        '
        'ValueControl5
        '
        Me.ValueControl5.DecimalPresicion = 0
        Me.ValueControl5.Description = "Prefocus"
        Me.ValueControl5.Location = New System.Drawing.Point(268, 138)
        Me.ValueControl5.Name = "ValueControl5"
        Me.ValueControl5.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl5.TabIndex = 56
        Me.ValueControl5.Tag = "EEPROM_ADV_DEVICE_PREFOCUS2"
        Me.ValueControl5.Value = Nothing
        '
        'ValueControl4
        '
        Me.ValueControl4.DecimalPresicion = 0
        Me.ValueControl4.Description = "Prefocus"
        Me.ValueControl4.Location = New System.Drawing.Point(58, 138)
        Me.ValueControl4.Name = "ValueControl4"
        Me.ValueControl4.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl4.TabIndex = 55
        Me.ValueControl4.Tag = "EEPROM_ADV_DEVICE_PREFOCUS1"
        Me.ValueControl4.Value = Nothing
        '
        'ValueControl3
        '
        Me.ValueControl3.DecimalPresicion = 0
        Me.ValueControl3.Description = "Trig Sen"
        Me.ValueControl3.Location = New System.Drawing.Point(268, 51)
        Me.ValueControl3.Name = "ValueControl3"
        Me.ValueControl3.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl3.TabIndex = 54
        Me.ValueControl3.Tag = "EEPROM_ADV_DEVICE_TRIG_SENSOR2"
        Me.ValueControl3.Value = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(319, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "Device 2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(135, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Device 1"
        '
        'ValueControl2
        '
        Me.ValueControl2.DecimalPresicion = 0
        Me.ValueControl2.Description = "Trig Sen"
        Me.ValueControl2.Location = New System.Drawing.Point(58, 51)
        Me.ValueControl2.Name = "ValueControl2"
        Me.ValueControl2.Size = New System.Drawing.Size(172, 23)
        Me.ValueControl2.TabIndex = 51
        Me.ValueControl2.Tag = "EEPROM_ADV_DEVICE_TRIG_SENSOR1"
        Me.ValueControl2.Value = Nothing
        '
        'menu_advanced
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ValueControl26)
        Me.Controls.Add(Me.ValueControl25)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.ValueControl9)
        Me.Controls.Add(Me.ValueControl8)
        Me.Controls.Add(Me.ValueControl24)
        Me.Controls.Add(Me.ValueControl23)
        Me.Controls.Add(Me.ValueControl7)
        Me.Controls.Add(Me.ValueControl6)
        Me.Controls.Add(Me.ValueControl22)
        Me.Controls.Add(Me.ValueControl21)
        Me.Controls.Add(Me.ValueControl5)
        Me.Controls.Add(Me.ValueControl4)
        Me.Controls.Add(Me.ValueControl3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ValueControl2)
        Me.Name = "menu_advanced"
        Me.Size = New System.Drawing.Size(619, 300)
        Me.Tag = "MENU_ADVANCED_SENSOR"
        Me.Texta = "Advanced"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
