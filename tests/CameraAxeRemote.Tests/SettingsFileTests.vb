Imports System.IO

Public Class SettingsFileTests

    <Fact>
    Public Sub SaveWritesScaledValuesThatLoadDataBringsBack()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml")
        Dim form As Form1 = StartForm("/dev/ttyNoCameraAxe")
        Try
            MenuOf(Of menu_gravity)(form).ValueControl20.Value = "2.5"
            MenuOf(Of menu_gravity)(form).ValueControl1.Value = "1"
            MenuOf(Of menu_valve)(form).ValueControl5.Value = "7"
            MenuOf(Of menu_settings)(form).CheckBox3.Checked = True
            Assert.True(CallPrivate(form, "Save", file))
        Finally
            form.Close()
        End Try
        Dim saved As New XmlConfig(file)
        Assert.Equal("25", saved.ReadString("Gravity", "EEPROM_GRAVITY_SENSOR_DISTANCE", Nothing))
        Assert.Equal("1", saved.ReadString("Settings", "USE_VALVEMENU", Nothing))

        form = StartForm("/dev/ttyNoCameraAxe")
        Try
            Assert.True(CallPrivate(form, "LoadData", file))
            Assert.Equal("2.5", MenuOf(Of menu_gravity)(form).ValueControl20.Value)
            MenuOf(Of menu_gravity)(form).Parent.Show()
            Assert.Equal("1", MenuOf(Of menu_gravity)(form).ValueControl1.Value)
            Assert.Equal("7", MenuOf(Of menu_valve)(form).ValueControl5.Value)
            Assert.True(MenuOf(Of menu_settings)(form).CheckBox3.Checked)
            Assert.Equal("current Setting: " & Path.GetFileName(file), form.Label1.Text)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LoadDataOfABrokenFileReturnsFalse()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml")
        System.IO.File.WriteAllText(file, "<settings><section name=""Gravity"">")
        Dim form As Form1 = StartForm("/dev/ttyNoCameraAxe")
        Try
            Assert.False(CallPrivate(form, "LoadData", file))
        Finally
            form.Close()
        End Try
    End Sub

End Class
