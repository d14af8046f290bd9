Imports MenuNumbers = CameraAxeRemote.CameraAxe.CameraAxe_EEpromAddress.MenuNumbers

Public Class EEpromAddressTests

    ''' <summary>
    ''' Builds the address table for a box reporting exactly these menus, in the order given.
    ''' </summary>
    Private Shared Function AddressesFor(ByVal ParamArray menus() As MenuNumbers) As CameraAxe.CameraAxe_EEpromAddress
        Return New CameraAxe.CameraAxe_EEpromAddress(New List(Of MenuNumbers)(menus))
    End Function

    <Fact>
    Public Sub AddressesFollowTheLayoutOfTheActiveMenus()
        Dim advancedAlone = AddressesFor(MenuNumbers.MENU_ADVANCED)
        ' With only the advanced menu, the active-menu byte is at 0, advanced keys take 1 to 14
        ' and general settings follow at 15; a key of an absent menu reads -1.
        Assert.Equal(0, advancedAlone.EEPROM_ACTIVE_MENU)
        Assert.Equal(1, advancedAlone.EEPROM_ADV_DEVICE_TRIG_SENSOR1)
        Assert.Equal(14, advancedAlone.EEPROM_ADV_SENSOR_POWER2)
        Assert.Equal(15, advancedAlone.EEPROM_GENERAL_LCD_BACKLIGHT)
        Assert.Equal(20, advancedAlone.EEPROM_SIZE)
        Assert.Equal(-1, advancedAlone.EEPROM_VALVE_NUM_VALVES)

        Dim valveAlone = AddressesFor(MenuNumbers.MENU_VALVE)
        ' The valve block is larger: alone it also starts at 1, but it pushes general settings out
        ' to 34.
        Assert.Equal(1, valveAlone.EEPROM_VALVE_NUM_VALVES)
        Assert.Equal(34, valveAlone.EEPROM_GENERAL_LCD_BACKLIGHT)
    End Sub

    <Fact>
    Public Sub MenuIndicesFollowTheOrderOfTheList()
        ' Menu indices follow the list order, but the layout does not: advanced keys still start
        ' at 1, and valve follows at 15 though it is listed first.
        Dim addresses = AddressesFor(MenuNumbers.MENU_VALVE, MenuNumbers.MENU_ADVANCED, MenuNumbers.MENU_SETTINGS)
        Assert.Equal(0, addresses.MENU_VALVE)
        Assert.Equal(1, addresses.MENU_ADVANCED_SENSOR)
        Assert.Equal(2, addresses.MENU_GENERAL_SETTINGS)
        Assert.Equal(-1, addresses.MENU_GRAVITY)
        Assert.Equal(1, addresses.EEPROM_ADV_DEVICE_TRIG_SENSOR1)
        Assert.Equal(15, addresses.EEPROM_VALVE_NUM_VALVES)
    End Sub

    <Fact>
    Public Sub GetAddressAndGetNameLookUpByFieldName()
        Dim addresses = AddressesFor(MenuNumbers.MENU_ADVANCED)
        ' Lookup ignores case; a known setting of an absent menu gives -1, an unknown name -2, and
        ' an address with no name gives "".
        Assert.Equal(3, addresses.GetAddress("eeprom_adv_device_delay1"))
        Assert.Equal(-1, addresses.GetAddress("EEPROM_GRAVITY_INCH_CM"))
        Assert.Equal(-2, addresses.GetAddress("NO_SUCH_SETTING"))
        Assert.Equal("EEPROM_ADV_DEVICE_DELAY1", addresses.GetName(3))
        Assert.Equal("", addresses.GetName(99))
    End Sub

End Class
