<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class menu_intervalometer
    Inherits CameraAxeRemote.menu_base

    'UserControl overrides dispose to clean up the component list.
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
        Me.ValueControl36 = New CameraAxeRemote.ValueControl()
        Me.ValueControl35 = New CameraAxeRemote.ValueControl()
        Me.ValueControl34 = New CameraAxeRemote.ValueControl()
        Me.ValueControl33 = New CameraAxeRemote.ValueControl()
        Me.ValueControl32 = New CameraAxeRemote.ValueControl()
        Me.ValueControl31 = New CameraAxeRemote.ValueControl()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.ValueControl12 = New CameraAxeRemote.ValueControl()
        Me.ValueControl30 = New CameraAxeRemote.ValueControl()
        Me.ValueControl29 = New CameraAxeRemote.ValueControl()
        Me.ValueControl28 = New CameraAxeRemote.ValueControl()
        Me.SuspendLayout()
        '
        'ValueControl36
        '
        Me.ValueControl36.DecimalPresicion = 0
        Me.ValueControl36.Description = ""
        Me.ValueControl36.Location = New System.Drawing.Point(222, 73)
        Me.ValueControl36.Name = "ValueControl36"
        Me.ValueControl36.Size = New System.Drawing.Size(44, 23)
        Me.ValueControl36.TabIndex = 58
        Me.ValueControl36.Tag = "EEPROM_INTERVALOMETER_SEC"
        Me.ValueControl36.Value = "30"
        '
        'ValueControl35
        '
        Me.ValueControl35.DecimalPresicion = 0
        Me.ValueControl35.Description = ""
        Me.ValueControl35.Location = New System.Drawing.Point(161, 73)
        Me.ValueControl35.Name = "ValueControl35"
        Me.ValueControl35.Size = New System.Drawing.Size(44, 23)
        Me.ValueControl35.TabIndex = 57
        Me.ValueControl35.Tag = "EEPROM_INTERVALOMETER_MIN"
        Me.ValueControl35.Value = "0"
        '
        'ValueControl34
        '
        Me.ValueControl34.DecimalPresicion = 0
        Me.ValueControl34.Description = ""
        Me.ValueControl34.Location = New System.Drawing.Point(98, 73)
        Me.ValueControl34.Name = "ValueControl34"
        Me.ValueControl34.Size = New System.Drawing.Size(44, 23)
        Me.ValueControl34.TabIndex = 56
        Me.ValueControl34.Tag = "EEPROM_INTERVALOMETER_HOUR"
        Me.ValueControl34.Value = "0"
        '
        'ValueControl33
        '
        Me.ValueControl33.DecimalPresicion = 0
        Me.ValueControl33.Description = ""
        Me.ValueControl33.Location = New System.Drawing.Point(222, 40)
        Me.ValueControl33.Name = "ValueControl33"
        Me.ValueControl33.Size = New System.Drawing.Size(44, 23)
        Me.ValueControl33.TabIndex = 55
        Me.ValueControl33.Tag = "EEPROM_INTERVALOMETER_DELAY_SEC"
        Me.ValueControl33.Value = "0"
        '
        'ValueControl32
        '
        Me.ValueControl32.DecimalPresicion = 0
        Me.ValueControl32.Description = ""
        Me.ValueControl32.Location = New System.Drawing.Point(161, 40)
        Me.ValueControl32.Name = "ValueControl32"
        Me.ValueControl32.Size = New System.Drawing.Size(44, 23)
        Me.ValueControl32.TabIndex = 54
        Me.ValueControl32.Tag = "EEPROM_INTERVALOMETER_DELAY_MIN"
        Me.ValueControl32.Value = "0"
        '
        'ValueControl31
        '
        Me.ValueControl31.DecimalPresicion = 0
        Me.ValueControl31.Description = ""
        Me.ValueControl31.Location = New System.Drawing.Point(98, 40)
        Me.ValueControl31.Name = "ValueControl31"
        Me.ValueControl31.Size = New System.Drawing.Size(44, 23)
        Me.ValueControl31.TabIndex = 53
        Me.ValueControl31.Tag = "EEPROM_INTERVALOMETER_DELAY_HOUR"
        Me.ValueControl31.Value = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(35, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "Interval"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(35, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "start Delay"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(447, 119)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(69, 55)
        Me.Button7.TabIndex = 46
        Me.Button7.Text = "send settings"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'ValueControl12
        '
        Me.ValueControl12.DecimalPresicion = 0
        Me.ValueControl12.Description = "Mirror Lockup"
        Me.ValueControl12.Location = New System.Drawing.Point(38, 217)
        Me.ValueControl12.Name = "ValueControl12"
        Me.ValueControl12.Size = New System.Drawing.Size(193, 23)
        Me.ValueControl12.TabIndex = 50
        Me.ValueControl12.Tag = "EEPROM_INTERVALOMETER_MIRRORLOCKUP"
        Me.ValueControl12.Value = Nothing
        '
        'ValueControl30
        '
        Me.ValueControl30.DecimalPresicion = 0
        Me.ValueControl30.Description = "HDR stops"
        Me.ValueControl30.Location = New System.Drawing.Point(38, 188)
        Me.ValueControl30.Name = "ValueControl30"
        Me.ValueControl30.Size = New System.Drawing.Size(193, 23)
        Me.ValueControl30.TabIndex = 49
        Me.ValueControl30.Tag = "EEPROM_INTERVALOMETER_HDRSTOPS"
        Me.ValueControl30.Value = "0"
        '
        'ValueControl29
        '
        Me.ValueControl29.DecimalPresicion = 1
        Me.ValueControl29.Description = "Bulb"
        Me.ValueControl29.Location = New System.Drawing.Point(38, 161)
        Me.ValueControl29.Name = "ValueControl29"
        Me.ValueControl29.Size = New System.Drawing.Size(193, 23)
        Me.ValueControl29.TabIndex = 48
        Me.ValueControl29.Tag = "EEPROM_INTERVALOMETER_BULB"
        Me.ValueControl29.Value = "1"
        '
        'ValueControl28
        '
        Me.ValueControl28.DecimalPresicion = 0
        Me.ValueControl28.Description = "# Shots"
        Me.ValueControl28.Location = New System.Drawing.Point(38, 132)
        Me.ValueControl28.Name = "ValueControl28"
        Me.ValueControl28.Size = New System.Drawing.Size(193, 23)
        Me.ValueControl28.TabIndex = 47
        Me.ValueControl28.Tag = "EEPROM_INTERVALOMETER_SHOTS"
        Me.ValueControl28.Value = "0"
        '
        'menu_intervalometer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ValueControl36)
        Me.Controls.Add(Me.ValueControl35)
        Me.Controls.Add(Me.ValueControl34)
        Me.Controls.Add(Me.ValueControl33)
        Me.Controls.Add(Me.ValueControl32)
        Me.Controls.Add(Me.ValueControl31)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.ValueControl12)
        Me.Controls.Add(Me.ValueControl30)
        Me.Controls.Add(Me.ValueControl29)
        Me.Controls.Add(Me.ValueControl28)
        Me.Name = "menu_intervalometer"
        Me.Size = New System.Drawing.Size(551, 280)
        Me.Tag = "MENU_INTERVALOMETER"
        Me.Texta = "Intervalometer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ValueControl36 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl35 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl34 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl33 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl32 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl31 As CameraAxeRemote.ValueControl
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents ValueControl12 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl30 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl29 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl28 As CameraAxeRemote.ValueControl

End Class
