Public Class RemoteControlTests

    ' The addresses for the device stand-in's default menu list, 000102030499.
    Private Shared ReadOnly Addresses As New CameraAxe.CameraAxe_EEpromAddress(New List(Of CameraAxe.CameraAxe_EEpromAddress.MenuNumbers) From {0, 1, 2, 3, 4, 99})

    <Fact>
    Public Sub ConnectPutsTheMenusOfTheBoxOnlineAndTheOthersOffline()
        ' The box reports only two menus; gravity's and settings' buttons must stay enabled,
        ' advanced's Button5 disabled.
        Using box As New BoxStandIn("0499")
            WithForm(Sub(form)
                ' InitCom gives 0 when the box answered; -10 and -2 are shown in the last test.
                Assert.Equal(0, CameraAxe.InitCom(box.Port))
                Assert.DoesNotContain("offline", form.Text)
                Assert.True(form.Button3.Enabled)
                Assert.True(MenuOf(Of menu_gravity)(form).Button4.Enabled)
                Assert.True(MenuOf(Of menu_settings)(form).Button4.Enabled)
                Assert.False(MenuOf(Of menu_advanced)(form).Button5.Enabled)
            End Sub, box.Port)
        End Using
    End Sub

    <Fact>
    Public Sub SendSettingsSendsEachValueScaledToItsAddress()
        Using box As New BoxStandIn()
            WithForm(Sub(form)
                Dim gravity As menu_gravity = MenuOf(Of menu_gravity)(form)
                ' 2.5 is expected to go out as 25 and 1 as 1: the distance has one decimal, the
                ' unit switch none.
                gravity.ValueControl20.Value = "2.5"
                gravity.ValueControl1.Value = "1"
                gravity.Button4.PerformClick()
                ' The progress bar shows at once and hides when sending ends, which the test waits
                ' for.
                Assert.True(form.ProgressBar1.Visible)
                Assert.True(WaitUntil(Function() Not form.ProgressBar1.Visible))
                Assert.Equal({"S" & Addresses.EEPROM_GRAVITY_SENSOR_DISTANCE & " 25", "S" & Addresses.EEPROM_GRAVITY_INCH_CM & " 1"}, box.Received().FindAll(Function(line) line.StartsWith("S")))
            End Sub, box.Port)
        End Using
    End Sub

    <Fact>
    Public Sub ValveSendsOnlyTheFirstNumValvesTabs()
        Using box As New BoxStandIn()
            WithForm(Sub(form)
                Dim valve As menu_valve = MenuOf(Of menu_valve)(form)
                valve.ValueControl19.Value = "2"
                valve.Button1.PerformClick()
                Assert.True(WaitUntil(Function() Not form.ProgressBar1.Visible))
                ' The trailing "|" ends each expected line, so "S<address> 2|" cannot match a
                ' value such as 20.
                Dim sent As String = String.Join("|", box.Received()) & "|"
                Assert.Contains("S" & Addresses.EEPROM_VALVE_NUM_VALVES & " 2|", sent)
                Assert.Contains("S" & Addresses.EEPROM_VALVE_V1_DROP1_SIZE & " 4|", sent)
                Assert.Contains("S" & Addresses.EEPROM_VALVE_V2_DROP1_DELAY & " 0|", sent)
                Assert.Contains("S" & Addresses.EEPROM_VALVE_V2_DROP2_SIZE & " 0|", sent)
                Assert.Contains("S" & Addresses.EEPROM_VALVE_V2_DROP3_SIZE & " 0|", sent)
                ' The trailing space keeps this address from matching as the start of a longer
                ' one.
                Assert.DoesNotContain("S" & Addresses.EEPROM_VALVE_V3_DROP1_DELAY & " ", sent)
            End Sub, box.Port)
        End Using
    End Sub

    <Fact>
    Public Sub ActivateSendsTheMenuIndexOfTheSelectedTabThenA()
        Using box As New BoxStandIn()
            WithForm(Sub(form)
                MenuOf(Of menu_gravity)(form)
                form.Button3.PerformClick()
                Assert.True(WaitUntil(Function() box.Received().Contains("A")))
                ' Button3 activates the selected gravity tab: the last two lines are the
                ' active-menu address with gravity's index, then "A".
                Assert.Equal({"S" & Addresses.EEPROM_ACTIVE_MENU & " " & Addresses.MENU_GRAVITY, "A"}, box.Received().GetRange(box.Received().Count - 2, 2))
            End Sub, box.Port)
        End Using
    End Sub

    <Fact>
    Public Sub AValueReportedByTheBoxIsShownAndItsTabSelected()
        Using box As New BoxStandIn()
            WithForm(Sub(form)
                Dim advanced As menu_advanced = MenuOf(Of menu_advanced)(form)
                MenuOf(Of menu_gravity)(form)
                ' The typed line reaches the program as if the box reported it; 55 with one
                ' decimal shows as 5.5, and the advanced tab is selected though gravity was.
                box.Type("S" & Addresses.EEPROM_ADV_DEVICE_DELAY1 & " 55")
                Assert.True(WaitUntil(Function() advanced.ValueControl21.Value = "5.5"))
                Assert.True(WaitUntil(Function() form.MenuTab.SelectedTab Is advanced.Parent))
            End Sub, box.Port)
        End Using
    End Sub

    <Fact>
    Public Sub UseSelectedPortTellsWhetherTheBoxAnswered()
        Using box As New BoxStandIn(), silent As New BoxStandIn(Nothing), answers As New DialogCloser()
            WithForm(Sub(form)
                Dim settings As menu_settings = MenuOf(Of menu_settings)(form)
                ' The ports are one that answers, a path that cannot open, and a pseudo-terminal
                ' with nothing behind it.
                For Each port As String In {box.Port, "/dev/ttyNoCameraAxe", silent.Port}
                    settings.ComboBox1.Items.Add(port)
                    settings.ComboBox1.SelectedItem = port
                    settings.Button2.PerformClick()
                Next
                Assert.Equal({"talk to camera axe successfull", "no connected device found", "device found, but it looks as it doesn't have the remote control extenstion"}, answers.Messages)
                ' The messages come in port order, and after all three tries the saved port is the
                ' one that answered.
                Assert.Equal(box.Port, CameraAxe.ArduinoSettings.comport)
            End Sub, "/dev/ttyNoCameraAxe")
        End Using
    End Sub

    <Fact>
    Public Sub InitComGivesMinus2ForAPortThatCannotOpenAndMinus10WhenNothingAnswers()
        Using silent As New BoxStandIn(Nothing)
            WithForm(Sub(form)
                ' -10 when the port opens but nothing answers, -2 when it cannot open; both leave
                ' the title offline.
                Assert.Equal(-10, CameraAxe.InitCom(silent.Port))
                Assert.EndsWith("!!! offline !!!", form.Text)
                Assert.False(form.Button3.Enabled)
                Assert.Equal(-2, CameraAxe.InitCom("/dev/ttyNoCameraAxe"))
                Assert.EndsWith("!!! offline !!!", form.Text)
            End Sub, "/dev/ttyNoCameraAxe")
        End Using
    End Sub

End Class
