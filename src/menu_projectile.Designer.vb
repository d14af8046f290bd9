<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class menu_projectile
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
        Me.ValueControl11 = New CameraAxeRemote.ValueControl
        Me.ValueControl27 = New CameraAxeRemote.ValueControl
        Me.Button6 = New System.Windows.Forms.Button
        Me.ValueControl10 = New CameraAxeRemote.ValueControl
        Me.SuspendLayout()
        '
        'ValueControl11
        '
        Me.ValueControl11.DecimalPresicion = 0
        Me.ValueControl11.Description = "low/high Trig"
        Me.ValueControl11.Location = New System.Drawing.Point(10, 92)
        Me.ValueControl11.Name = "ValueControl11"
        Me.ValueControl11.Size = New System.Drawing.Size(193, 23)
        Me.ValueControl11.TabIndex = 41
        Me.ValueControl11.Tag = "EEPROM_PROJECTILE_SENSOR_LOW_HIGH"
        Me.ValueControl11.Value = Nothing
        '
        'ValueControl27
        '
        Me.ValueControl27.DecimalPresicion = 1
        Me.ValueControl27.Description = "Distance"
        Me.ValueControl27.Location = New System.Drawing.Point(10, 63)
        Me.ValueControl27.Name = "ValueControl27"
        Me.ValueControl27.Size = New System.Drawing.Size(193, 23)
        Me.ValueControl27.TabIndex = 40
        Me.ValueControl27.Tag = "EEPROM_PROJECTILE_SENSOR_DISTANCE"
        Me.ValueControl27.Value = "12"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(427, 80)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(69, 55)
        Me.Button6.TabIndex = 39
        Me.Button6.Text = "send settings"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'ValueControl10
        '
        Me.ValueControl10.DecimalPresicion = 0
        Me.ValueControl10.Description = "Distance units"
        Me.ValueControl10.Location = New System.Drawing.Point(6, 121)
        Me.ValueControl10.Name = "ValueControl10"
        Me.ValueControl10.Size = New System.Drawing.Size(197, 23)
        Me.ValueControl10.TabIndex = 38
        Me.ValueControl10.Tag = "EEPROM_PROJECTILE_INCH_CM"
        Me.ValueControl10.Value = Nothing
        '
        'menu_projectile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ValueControl11)
        Me.Controls.Add(Me.ValueControl27)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.ValueControl10)
        Me.Name = "menu_projectile"
        Me.Size = New System.Drawing.Size(560, 249)
        Me.Tag = "MENU_PROJECTILE"
        Me.Texta = "Projectile"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ValueControl11 As CameraAxeRemote.ValueControl
    Friend WithEvents ValueControl27 As CameraAxeRemote.ValueControl
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ValueControl10 As CameraAxeRemote.ValueControl
End Class
