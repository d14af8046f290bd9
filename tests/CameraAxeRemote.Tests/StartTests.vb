Public Class StartTests

    <Fact>
    Public Sub StartShowsTheMenusWithDefaultXmlAndOfflineWithoutADevice()
        Dim log As New IO.FileInfo(IO.Path.Combine(Application.StartupPath, "log.txt"))
        Dim logged As Long = If(log.Exists, log.Length, 0)
        WithForm(Sub(form)
            Dim names As New List(Of String)
            For Each page As TabPage In form.MenuTab.TabPages
                names.Add(page.Text)
            Next
            names.Sort()
            Assert.Equal({"Advanced", "Gravity", "Intervalometer", "Projectile", "Settings", "Valve"}, names)
            Assert.Equal("current Setting: default.xml", form.Label1.Text)
            For Each field As Control In MenuOf(Of menu_intervalometer)(form).Controls
                If TypeOf field Is ValueControl Then Assert.True(field.ClientRectangle.Contains(field.Controls(1).Bounds), field.Name & " holds its value box")
            Next
            Assert.Equal("25", MenuOf(Of menu_gravity)(form).ValueControl20.Value)
            Assert.True(MenuOf(Of menu_settings)(form).ComboBox1.Items.Contains("/dev/ttyNoCameraAxe"))
            Assert.EndsWith("!!! offline !!!", form.Text)
            Assert.False(form.Button3.Enabled)
            Assert.False(MenuOf(Of menu_gravity)(form).Button4.Enabled)
            log.Refresh()
            Assert.True(log.Length > logged, "log.txt beside the program grows")
        End Sub, "/dev/ttyNoCameraAxe", "<section name=""Gravity""><key name=""EEPROM_GRAVITY_SENSOR_DISTANCE"" value=""250"" /></section>")
    End Sub

    <Fact>
    Public Sub StartWithoutASavedPortTakesThePortTypedIntoSelectComport()
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    For Each dialog As Form In Application.OpenForms
                                        If TypeOf dialog Is SelectComport Then
                                            answer.Stop()
                                            dialog.Controls(0).Text = "/dev/ttyTyped"
                                            DirectCast(dialog.AcceptButton, Button).PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        answer.Start()
        WithForm(Sub(form)
            Assert.Equal("/dev/ttyTyped", CameraAxe.ArduinoSettings.comport)
        End Sub, Nothing)
    End Sub

End Class
