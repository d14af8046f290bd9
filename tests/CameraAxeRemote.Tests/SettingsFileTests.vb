Imports System.IO

Public Class SettingsFileTests

    <Fact>
    Public Sub SaveWritesScaledValuesThatLoadDataBringsBack()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml")
        WithForm(Sub(form)
            ' The test enters 2.5 here but expects "25" in the file, so Save must store this
            ' distance times ten (2.5 becomes 25), and LoadData must divide by ten to show 2.5
            ' again.
            MenuOf(Of menu_gravity)(form).ValueControl20.Value = "2.5"
            MenuOf(Of menu_gravity)(form).ValueControl1.Value = "1"
            MenuOf(Of menu_valve)(form).ValueControl5.Value = "7"
            ' A checked box has to be saved as "1" under Settings/USE_VALVEMENU.
            MenuOf(Of menu_settings)(form).CheckBox3.Checked = True
            Assert.True(CallPrivate(form, "Save", file))
            ' A directory path can't be written as a file, so Save must return False here instead
            ' of throwing.
            Assert.False(CallPrivate(form, "Save", Path.GetTempPath()))
        End Sub, "/dev/ttyNoCameraAxe")
        ' The saved file is read with XmlConfig, not through the form, so these checks see the raw
        ' stored strings.
        Dim saved As New XmlConfig(file)
        Assert.Equal("25", saved.ReadString("Gravity", "EEPROM_GRAVITY_SENSOR_DISTANCE", Nothing))
        Assert.Equal("1", saved.ReadString("Settings", "USE_VALVEMENU", Nothing))

        ' A second form is used so the values can only come from the file and not from the first
        ' form's state.
        WithForm(Sub(form)
            Assert.True(CallPrivate(form, "LoadData", file))
            Assert.Equal("2.5", MenuOf(Of menu_gravity)(form).ValueControl20.Value)
            Assert.Equal("1", MenuOf(Of menu_gravity)(form).ValueControl1.Value)
            Assert.Equal("7", MenuOf(Of menu_valve)(form).ValueControl5.Value)
            Assert.True(MenuOf(Of menu_settings)(form).CheckBox3.Checked)
            Assert.Equal("current Setting: " & Path.GetFileName(file), form.Label1.Text)
        End Sub, "/dev/ttyNoCameraAxe")
        System.IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub LoadDataOfABrokenFileReturnsFalse()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml")
        ' The XML is cut off with unclosed elements, so LoadData must report failure as False.
        System.IO.File.WriteAllText(file, "<settings><section name=""Gravity"">")
        WithForm(Sub(form)
            Assert.False(CallPrivate(form, "LoadData", file))
        End Sub, "/dev/ttyNoCameraAxe")
        System.IO.File.Delete(file)
    End Sub

End Class
