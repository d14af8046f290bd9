<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class menu_valve
    Inherits CameraAxeRemote.menu_base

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
        Me.ValueControl19 = New CameraAxeRemote.ValueControl
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ValueControl26 = New CameraAxeRemote.ValueControl
        Me.ValueControl27 = New CameraAxeRemote.ValueControl
        Me.ValueControl24 = New CameraAxeRemote.ValueControl
        Me.ValueControl25 = New CameraAxeRemote.ValueControl
        Me.ValueControl23 = New CameraAxeRemote.ValueControl
        Me.ValueControl22 = New CameraAxeRemote.ValueControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ValueControl1 = New CameraAxeRemote.ValueControl
        Me.ValueControl2 = New CameraAxeRemote.ValueControl
        Me.ValueControl3 = New CameraAxeRemote.ValueControl
        Me.ValueControl20 = New CameraAxeRemote.ValueControl
        Me.ValueControl21 = New CameraAxeRemote.ValueControl
        Me.ValueControl4 = New CameraAxeRemote.ValueControl
        Me.ValueControl5 = New CameraAxeRemote.ValueControl
        Me.ValueControl6 = New CameraAxeRemote.ValueControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.ValueControl7 = New CameraAxeRemote.ValueControl
        Me.ValueControl8 = New CameraAxeRemote.ValueControl
        Me.ValueControl9 = New CameraAxeRemote.ValueControl
        Me.ValueControl10 = New CameraAxeRemote.ValueControl
        Me.ValueControl11 = New CameraAxeRemote.ValueControl
        Me.ValueControl12 = New CameraAxeRemote.ValueControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.ValueControl13 = New CameraAxeRemote.ValueControl
        Me.ValueControl14 = New CameraAxeRemote.ValueControl
        Me.ValueControl15 = New CameraAxeRemote.ValueControl
        Me.ValueControl16 = New CameraAxeRemote.ValueControl
        Me.ValueControl17 = New CameraAxeRemote.ValueControl
        Me.ValueControl18 = New CameraAxeRemote.ValueControl
        Me.Button1 = New System.Windows.Forms.Button
        Me.ValueControl32 = New CameraAxeRemote.ValueControl
        Me.ValueControl31 = New CameraAxeRemote.ValueControl
        Me.ValueControl28 = New CameraAxeRemote.ValueControl
        Me.ValueControl30 = New CameraAxeRemote.ValueControl
        Me.ValueControl29 = New CameraAxeRemote.ValueControl
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ValueControl19
        '
        Me.ValueControl19.DecimalPresicion = 0
        Me.ValueControl19.Description = "Num valves"
        Me.ValueControl19.Location = New System.Drawing.Point(54, 18)
        Me.ValueControl19.Name = "ValueControl19"
        Me.ValueControl19.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl19.TabIndex = 36
        Me.ValueControl19.Tag = "EEPROM_VALVE_NUM_VALVES"
        Me.ValueControl19.Value = "1"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(54, 51)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(255, 226)
        Me.TabControl1.TabIndex = 30
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ValueControl26)
        Me.TabPage1.Controls.Add(Me.ValueControl27)
        Me.TabPage1.Controls.Add(Me.ValueControl24)
        Me.TabPage1.Controls.Add(Me.ValueControl25)
        Me.TabPage1.Controls.Add(Me.ValueControl23)
        Me.TabPage1.Controls.Add(Me.ValueControl22)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(247, 200)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Valve 1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ValueControl26
        '
        Me.ValueControl26.DecimalPresicion = 0
        Me.ValueControl26.Description = "Drop3 Size"
        Me.ValueControl26.Location = New System.Drawing.Point(6, 138)
        Me.ValueControl26.Name = "ValueControl26"
        Me.ValueControl26.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl26.TabIndex = 22
        Me.ValueControl26.Tag = "EEPROM_VALVE_V1_DROP3_SIZE"
        Me.ValueControl26.Value = "0"
        '
        'ValueControl27
        '
        Me.ValueControl27.DecimalPresicion = 0
        Me.ValueControl27.Description = "Drop3 Delay"
        Me.ValueControl27.Location = New System.Drawing.Point(6, 116)
        Me.ValueControl27.Name = "ValueControl27"
        Me.ValueControl27.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl27.TabIndex = 21
        Me.ValueControl27.Tag = "EEPROM_VALVE_V1_DROP3_DELAY"
        Me.ValueControl27.Value = "0"
        '
        'ValueControl24
        '
        Me.ValueControl24.DecimalPresicion = 0
        Me.ValueControl24.Description = "Drop2 Size"
        Me.ValueControl24.Location = New System.Drawing.Point(6, 83)
        Me.ValueControl24.Name = "ValueControl24"
        Me.ValueControl24.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl24.TabIndex = 20
        Me.ValueControl24.Tag = "EEPROM_VALVE_V1_DROP2_SIZE"
        Me.ValueControl24.Value = "0"
        '
        'ValueControl25
        '
        Me.ValueControl25.DecimalPresicion = 0
        Me.ValueControl25.Description = "Drop2 Delay"
        Me.ValueControl25.Location = New System.Drawing.Point(6, 61)
        Me.ValueControl25.Name = "ValueControl25"
        Me.ValueControl25.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl25.TabIndex = 19
        Me.ValueControl25.Tag = "EEPROM_VALVE_V1_DROP2_DELAY"
        Me.ValueControl25.Value = "0"
        '
        'ValueControl23
        '
        Me.ValueControl23.DecimalPresicion = 0
        Me.ValueControl23.Description = "Drop1 Size"
        Me.ValueControl23.Location = New System.Drawing.Point(6, 28)
        Me.ValueControl23.Name = "ValueControl23"
        Me.ValueControl23.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl23.TabIndex = 18
        Me.ValueControl23.Tag = "EEPROM_VALVE_V1_DROP1_SIZE"
        Me.ValueControl23.Value = "4"
        '
        'ValueControl22
        '
        Me.ValueControl22.DecimalPresicion = 0
        Me.ValueControl22.Description = "Drop1 Delay"
        Me.ValueControl22.Location = New System.Drawing.Point(6, 6)
        Me.ValueControl22.Name = "ValueControl22"
        Me.ValueControl22.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl22.TabIndex = 17
        Me.ValueControl22.Tag = "EEPROM_VALVE_V1_DROP1_DELAY"
        Me.ValueControl22.Value = "0"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ValueControl20)
        Me.TabPage2.Controls.Add(Me.ValueControl2)
        Me.TabPage2.Controls.Add(Me.ValueControl21)
        Me.TabPage2.Controls.Add(Me.ValueControl4)
        Me.TabPage2.Controls.Add(Me.ValueControl5)
        Me.TabPage2.Controls.Add(Me.ValueControl6)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(247, 200)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Valve 2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ValueControl20
        '
        Me.ValueControl20.DecimalPresicion = 0
        Me.ValueControl20.Description = "Drop3 Size"
        Me.ValueControl20.Location = New System.Drawing.Point(6, 138)
        Me.ValueControl20.Name = "ValueControl20"
        Me.ValueControl20.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl20.TabIndex = 28
        Me.ValueControl20.Tag = "EEPROM_VALVE_V2_DROP3_SIZE"
        Me.ValueControl20.Value = "0"
        '
        'ValueControl2
        '
        Me.ValueControl2.DecimalPresicion = 0
        Me.ValueControl2.Description = "Drop3 Delay"
        Me.ValueControl2.Location = New System.Drawing.Point(6, 116)
        Me.ValueControl2.Name = "ValueControl2"
        Me.ValueControl2.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl2.TabIndex = 27
        Me.ValueControl2.Tag = "EEPROM_VALVE_V2_DROP3_DELAY"
        Me.ValueControl2.Value = "0"
        '
        'ValueControl21
        '
        Me.ValueControl21.DecimalPresicion = 0
        Me.ValueControl21.Description = "Drop2 Size"
        Me.ValueControl21.Location = New System.Drawing.Point(6, 83)
        Me.ValueControl21.Name = "ValueControl21"
        Me.ValueControl21.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl21.TabIndex = 26
        Me.ValueControl21.Tag = "EEPROM_VALVE_V2_DROP2_SIZE"
        Me.ValueControl21.Value = "0"
        '
        'ValueControl4
        '
        Me.ValueControl4.DecimalPresicion = 0
        Me.ValueControl4.Description = "Drop2 Delay"
        Me.ValueControl4.Location = New System.Drawing.Point(6, 61)
        Me.ValueControl4.Name = "ValueControl4"
        Me.ValueControl4.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl4.TabIndex = 25
        Me.ValueControl4.Tag = "EEPROM_VALVE_V2_DROP2_DELAY"
        Me.ValueControl4.Value = "0"
        '
        'ValueControl5
        '
        Me.ValueControl5.DecimalPresicion = 0
        Me.ValueControl5.Description = "Drop1 Size"
        Me.ValueControl5.Location = New System.Drawing.Point(6, 28)
        Me.ValueControl5.Name = "ValueControl5"
        Me.ValueControl5.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl5.TabIndex = 24
        Me.ValueControl5.Tag = "EEPROM_VALVE_V2_DROP1_SIZE"
        Me.ValueControl5.Value = "0"
        '
        'ValueControl6
        '
        Me.ValueControl6.DecimalPresicion = 0
        Me.ValueControl6.Description = "Drop1 Delay"
        Me.ValueControl6.Location = New System.Drawing.Point(6, 6)
        Me.ValueControl6.Name = "ValueControl6"
        Me.ValueControl6.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl6.TabIndex = 23
        Me.ValueControl6.Tag = "EEPROM_VALVE_V2_DROP1_DELAY"
        Me.ValueControl6.Value = "0"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ValueControl7)
        Me.TabPage3.Controls.Add(Me.ValueControl8)
        Me.TabPage3.Controls.Add(Me.ValueControl9)
        Me.TabPage3.Controls.Add(Me.ValueControl10)
        Me.TabPage3.Controls.Add(Me.ValueControl11)
        Me.TabPage3.Controls.Add(Me.ValueControl12)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(247, 200)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Valve 3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ValueControl7
        '
        Me.ValueControl7.DecimalPresicion = 0
        Me.ValueControl7.Description = "Drop3 Size"
        Me.ValueControl7.Location = New System.Drawing.Point(6, 138)
        Me.ValueControl7.Name = "ValueControl7"
        Me.ValueControl7.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl7.TabIndex = 34
        Me.ValueControl7.Tag = "EEPROM_VALVE_V3_DROP3_SIZE"
        Me.ValueControl7.Value = "0"
        '
        'ValueControl8
        '
        Me.ValueControl8.DecimalPresicion = 0
        Me.ValueControl8.Description = "Drop3 Delay"
        Me.ValueControl8.Location = New System.Drawing.Point(6, 116)
        Me.ValueControl8.Name = "ValueControl8"
        Me.ValueControl8.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl8.TabIndex = 33
        Me.ValueControl8.Tag = "EEPROM_VALVE_V3_DROP3_DELAY"
        Me.ValueControl8.Value = "0"
        '
        'ValueControl9
        '
        Me.ValueControl9.DecimalPresicion = 0
        Me.ValueControl9.Description = "Drop2 Size"
        Me.ValueControl9.Location = New System.Drawing.Point(6, 83)
        Me.ValueControl9.Name = "ValueControl9"
        Me.ValueControl9.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl9.TabIndex = 32
        Me.ValueControl9.Tag = "EEPROM_VALVE_V3_DROP2_SIZE"
        Me.ValueControl9.Value = "0"
        '
        'ValueControl10
        '
        Me.ValueControl10.DecimalPresicion = 0
        Me.ValueControl10.Description = "Drop2 Delay"
        Me.ValueControl10.Location = New System.Drawing.Point(6, 61)
        Me.ValueControl10.Name = "ValueControl10"
        Me.ValueControl10.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl10.TabIndex = 31
        Me.ValueControl10.Tag = "EEPROM_VALVE_V3_DROP2_DELAY"
        Me.ValueControl10.Value = "0"
        '
        'ValueControl11
        '
        Me.ValueControl11.DecimalPresicion = 0
        Me.ValueControl11.Description = "Drop1 Size"
        Me.ValueControl11.Location = New System.Drawing.Point(6, 28)
        Me.ValueControl11.Name = "ValueControl11"
        Me.ValueControl11.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl11.TabIndex = 30
        Me.ValueControl11.Tag = "EEPROM_VALVE_V3_DROP1_SIZE"
        Me.ValueControl11.Value = "0"
        '
        'ValueControl12
        '
        Me.ValueControl12.DecimalPresicion = 0
        Me.ValueControl12.Description = "Drop1 Delay"
        Me.ValueControl12.Location = New System.Drawing.Point(6, 6)
        Me.ValueControl12.Name = "ValueControl12"
        Me.ValueControl12.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl12.TabIndex = 29
        Me.ValueControl12.Tag = "EEPROM_VALVE_V3_DROP1_DELAY"
        Me.ValueControl12.Value = "0"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ValueControl13)
        Me.TabPage4.Controls.Add(Me.ValueControl14)
        Me.TabPage4.Controls.Add(Me.ValueControl15)
        Me.TabPage4.Controls.Add(Me.ValueControl16)
        Me.TabPage4.Controls.Add(Me.ValueControl17)
        Me.TabPage4.Controls.Add(Me.ValueControl18)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(247, 200)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Valve 4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'ValueControl13
        '
        Me.ValueControl13.DecimalPresicion = 0
        Me.ValueControl13.Description = "Drop3 Size"
        Me.ValueControl13.Location = New System.Drawing.Point(6, 138)
        Me.ValueControl13.Name = "ValueControl13"
        Me.ValueControl13.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl13.TabIndex = 34
        Me.ValueControl13.Tag = "EEPROM_VALVE_V4_DROP3_SIZE"
        Me.ValueControl13.Value = "0"
        '
        'ValueControl14
        '
        Me.ValueControl14.DecimalPresicion = 0
        Me.ValueControl14.Description = "Drop3 Delay"
        Me.ValueControl14.Location = New System.Drawing.Point(6, 116)
        Me.ValueControl14.Name = "ValueControl14"
        Me.ValueControl14.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl14.TabIndex = 33
        Me.ValueControl14.Tag = "EEPROM_VALVE_V4_DROP3_DELAY"
        Me.ValueControl14.Value = "0"
        '
        'ValueControl15
        '
        Me.ValueControl15.DecimalPresicion = 0
        Me.ValueControl15.Description = "Drop2 Size"
        Me.ValueControl15.Location = New System.Drawing.Point(6, 83)
        Me.ValueControl15.Name = "ValueControl15"
        Me.ValueControl15.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl15.TabIndex = 32
        Me.ValueControl15.Tag = "EEPROM_VALVE_V4_DROP2_SIZE"
        Me.ValueControl15.Value = "0"
        '
        'ValueControl16
        '
        Me.ValueControl16.DecimalPresicion = 0
        Me.ValueControl16.Description = "Drop2 Delay"
        Me.ValueControl16.Location = New System.Drawing.Point(6, 61)
        Me.ValueControl16.Name = "ValueControl16"
        Me.ValueControl16.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl16.TabIndex = 31
        Me.ValueControl16.Tag = "EEPROM_VALVE_V4_DROP2_DELAY"
        Me.ValueControl16.Value = "0"
        '
        'ValueControl17
        '
        Me.ValueControl17.DecimalPresicion = 0
        Me.ValueControl17.Description = "Drop1 Size"
        Me.ValueControl17.Location = New System.Drawing.Point(6, 28)
        Me.ValueControl17.Name = "ValueControl17"
        Me.ValueControl17.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl17.TabIndex = 30
        Me.ValueControl17.Tag = "EEPROM_VALVE_V4_DROP1_SIZE"
        Me.ValueControl17.Value = "0"
        '
        'ValueControl18
        '
        Me.ValueControl18.DecimalPresicion = 0
        Me.ValueControl18.Description = "Drop1 Delay"
        Me.ValueControl18.Location = New System.Drawing.Point(6, 6)
        Me.ValueControl18.Name = "ValueControl18"
        Me.ValueControl18.Size = New System.Drawing.Size(165, 23)
        Me.ValueControl18.TabIndex = 29
        Me.ValueControl18.Tag = "EEPROM_VALVE_V4_DROP1_DELAY"
        Me.ValueControl18.Value = "0"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(496, 222)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(69, 55)
        Me.Button1.TabIndex = 29
        Me.Button1.Text = "send settings"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ValueControl32
        '
        Me.ValueControl32.DecimalPresicion = 0
        Me.ValueControl32.Description = "repeats"
        Me.ValueControl32.Location = New System.Drawing.Point(344, 160)
        Me.ValueControl32.Name = "ValueControl32"
        Me.ValueControl32.Size = New System.Drawing.Size(221, 23)
        Me.ValueControl32.TabIndex = 35
        Me.ValueControl32.Tag = "EEPROM_VALVE_REPEAT_SHOTS"
        Me.ValueControl32.Value = "0"
        '
        'ValueControl31
        '
        Me.ValueControl31.DecimalPresicion = 0
        Me.ValueControl31.Description = "sec between shot"
        Me.ValueControl31.Location = New System.Drawing.Point(344, 131)
        Me.ValueControl31.Name = "ValueControl31"
        Me.ValueControl31.Size = New System.Drawing.Size(221, 23)
        Me.ValueControl31.TabIndex = 34
        Me.ValueControl31.Tag = "EEPROM_VALVE_SEC_BETWEEN_SHOTS"
        Me.ValueControl31.Value = "0"
        '
        'ValueControl28
        '
        Me.ValueControl28.DecimalPresicion = 0
        Me.ValueControl28.Description = "Flash Delay"
        Me.ValueControl28.Location = New System.Drawing.Point(344, 44)
        Me.ValueControl28.Name = "ValueControl28"
        Me.ValueControl28.Size = New System.Drawing.Size(221, 23)
        Me.ValueControl28.TabIndex = 31
        Me.ValueControl28.Tag = "EEPROM_VALVE_FLASH_DELAY"
        Me.ValueControl28.Value = "200"
        '
        'ValueControl30
        '
        Me.ValueControl30.DecimalPresicion = 0
        Me.ValueControl30.Description = "Number of Shots"
        Me.ValueControl30.Location = New System.Drawing.Point(344, 102)
        Me.ValueControl30.Name = "ValueControl30"
        Me.ValueControl30.Size = New System.Drawing.Size(221, 23)
        Me.ValueControl30.TabIndex = 33
        Me.ValueControl30.Tag = "EEPROM_VALVE_NUM_SHOTS"
        Me.ValueControl30.Value = "0"
        '
        'ValueControl29
        '
        Me.ValueControl29.DecimalPresicion = 0
        Me.ValueControl29.Description = "Flash Delay Auto Inc"
        Me.ValueControl29.Location = New System.Drawing.Point(344, 73)
        Me.ValueControl29.Name = "ValueControl29"
        Me.ValueControl29.Size = New System.Drawing.Size(221, 23)
        Me.ValueControl29.TabIndex = 32
        Me.ValueControl29.Tag = "EEPROM_VALVE_FLASH_INCREMENT"
        Me.ValueControl29.Value = "0"
        '
        'ValueControl3
        '
        Me.ValueControl3.DecimalPresicion = 0
        Me.ValueControl3.Description = "prefocus "
        Me.ValueControl3.Location = New System.Drawing.Point(344, 189)
        Me.ValueControl3.Name = "ValueControl3"
        Me.ValueControl3.Size = New System.Drawing.Size(221, 23)
        Me.ValueControl3.TabIndex = 39
        Me.ValueControl3.Tag = "EEPROM_VALVE_PREFOCUS"
        Me.ValueControl3.Value = Nothing
        '
        'ValueControl1
        '
        Me.ValueControl1.DecimalPresicion = 0
        Me.ValueControl1.Description = "flash delay base"
        Me.ValueControl1.Location = New System.Drawing.Point(344, 15)
        Me.ValueControl1.Name = "ValueControl1"
        Me.ValueControl1.Size = New System.Drawing.Size(221, 23)
        Me.ValueControl1.TabIndex = 40
        Me.ValueControl1.Tag = "EEPROM_VALVE_FLASH_DELAY_BASE"
        Me.ValueControl1.Value = Nothing
        '
        'menu_valve
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ValueControl1)
        Me.Controls.Add(Me.ValueControl3)
        Me.Controls.Add(Me.ValueControl19)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ValueControl32)
        Me.Controls.Add(Me.ValueControl31)
        Me.Controls.Add(Me.ValueControl28)
        Me.Controls.Add(Me.ValueControl30)
        Me.Controls.Add(Me.ValueControl29)
        Me.Name = "menu_valve"
        Me.Size = New System.Drawing.Size(621, 294)
        Me.Tag = "MENU_VALVE"
        Me.Texta = "Valve"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ValueControl19 As CameraAxeRemote.ValueControl
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ValueControl26 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl27 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl24 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl25 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl23 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl22 As CameraAxeRemote.ValueControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ValueControl1 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl2 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl3 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl4 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl5 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl6 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl20 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl21 As CameraAxeRemote.ValueControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ValueControl7 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl8 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl9 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl10 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl11 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl12 As CameraAxeRemote.ValueControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ValueControl13 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl14 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl15 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl16 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl17 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl18 As CameraAxeRemote.ValueControl
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ValueControl32 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl31 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl28 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl30 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl29 As CameraAxeRemote.ValueControl

End Class
