<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class menu_gravity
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
        Me.ValueControl20 = New CameraAxeRemote.ValueControl()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ValueControl1 = New CameraAxeRemote.ValueControl()
        Me.SuspendLayout()
        '
        'ValueControl20
        '
        Me.ValueControl20.DecimalPresicion = 1
        Me.ValueControl20.Description = "Distance"
        Me.ValueControl20.Location = New System.Drawing.Point(52, 109)
        Me.ValueControl20.Name = "ValueControl20"
        Me.ValueControl20.Size = New System.Drawing.Size(206, 23)
        Me.ValueControl20.TabIndex = 36
        Me.ValueControl20.Tag = "EEPROM_GRAVITY_SENSOR_DISTANCE"
        Me.ValueControl20.Value = "12"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(514, 159)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(69, 55)
        Me.Button4.TabIndex = 35
        Me.Button4.Text = "send settings"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ValueControl1
        '
        Me.ValueControl1.DecimalPresicion = 0
        Me.ValueControl1.Description = "Distance units"
        Me.ValueControl1.Location = New System.Drawing.Point(52, 138)
        Me.ValueControl1.Name = "ValueControl1"
        Me.ValueControl1.Size = New System.Drawing.Size(206, 23)
        Me.ValueControl1.TabIndex = 34
        Me.ValueControl1.Tag = "EEPROM_GRAVITY_INCH_CM"
        Me.ValueControl1.Value = Nothing
        '
        'menu_gravity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ValueControl20)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.ValueControl1)
        Me.Name = "menu_gravity"
        Me.Size = New System.Drawing.Size(635, 322)
        Me.Tag = "MENU_GRAVITY"
        Me.Texta = "Gravity"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ValueControl20 As CameraAxeRemote.ValueControl
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ValueControl1 As CameraAxeRemote.ValueControl

End Class
