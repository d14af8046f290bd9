''' <summary>
''' Checks how the main form starts and how it logs. One test starts with a port that has no device
''' and given Gravity XML, then checks the six tab names, the default.xml label, the value boxes of
''' the intervalometer page, the offline title, the disabled buttons and the growth of log.txt.
''' Another test writes to the log from two threads at once and checks that each line stays whole. A
''' third test passes Nothing as the port and answers the SelectComport dialog from a timer, then
''' checks that the typed port becomes the stored comport.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheMenusWithDefaultXmlAndOfflineWithoutADevice()
        Dim log As New IO.FileInfo(IO.Path.Combine(Application.StartupPath, "log.txt"))
        ' If there is no log yet, the size counts as 0, so any write makes the later check pass.
        Dim logged As Long = If(log.Exists, log.Length, 0)
        WithForm(Sub(form)
            Dim names As New List(Of String)
            For Each page As TabPage In form.MenuTab.TabPages
                names.Add(page.Text)
            Next
            ' The names are sorted so the check doesn't depend on the tab order.
            names.Sort()
            Assert.Equal({"Advanced", "Gravity", "Intervalometer", "Projectile", "Settings", "Valve"}, names)
            Assert.Equal("current Setting: default.xml", form.Label1.Text)
            For Each field As Control In MenuOf(Of menu_intervalometer)(form).Controls
                ' Controls(1) of each ValueControl must fit inside its client area, or the value
                ' box would be cut off.
                If TypeOf field Is ValueControl Then Assert.True(field.ClientRectangle.Contains(field.Controls(1).Bounds), field.Name & " holds its value box")
            Next
            ' The XML gives 250, and the menu shows 25, which is the stored value divided by ten.
            Assert.Equal("25", MenuOf(Of menu_gravity)(form).ValueControl20.Value)
            Assert.True(MenuOf(Of menu_settings)(form).ComboBox1.Items.Contains("/dev/ttyNoCameraAxe"))
            ' No device answers on this port, so the title has to end with the offline mark and
            ' the buttons that need a device stay disabled.
            Assert.EndsWith("!!! offline !!!", form.Text)
            Assert.False(form.Button3.Enabled)
            Assert.False(MenuOf(Of menu_gravity)(form).Button4.Enabled)
            log.Refresh()
            Assert.True(log.Length > logged, "log.txt beside the program grows")
        End Sub, "/dev/ttyNoCameraAxe", "<section name=""Gravity""><key name=""EEPROM_GRAVITY_SENSOR_DISTANCE"" value=""250"" /></section>")
    End Sub

    <Fact>
    Public Sub LogLinesWrittenFromTwoThreadsStayWhole()
        Dim log As String = IO.Path.Combine(Application.StartupPath, "log.txt")
        ' One line is written first so the file exists before its length is read as the starting
        ' point.
        CameraAxe.WritedebugData("log test", CameraAxe.DebugLevel_Enum.always)
        Dim start As Long = New IO.FileInfo(log).Length
        Dim failure As Exception = Nothing
        Dim write As Action(Of String) = Sub(thread)
                                             Try
                                                 For i As Integer = 1 To 2000
                                                     CameraAxe.WritedebugData(thread & " line " & i, CameraAxe.DebugLevel_Enum.always)
                                                 Next
                                             Catch ex As Exception
                                                 ' An exception on the worker thread would not fail
                                                 ' the test by itself, so it is kept here and checked
                                                 ' after Join.
                                                 failure = ex
                                             End Try
                                         End Sub
        ' The receiver thread and the calling thread write at the same time, 2000 lines each.
        Dim receiver As New Threading.Thread(Sub() write("receive thread"))
        receiver.Start()
        write("form thread")
        receiver.Join()
        Assert.Null(failure)
        Dim whole As New HashSet(Of String)
        ' FileShare.ReadWrite lets the file be read while the logger may still hold it open.
        Using reader As New IO.StreamReader(New IO.FileStream(log, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            reader.BaseStream.Seek(start, IO.SeekOrigin.Begin)
            Do Until reader.EndOfStream
                ' A line matches only with a prefix free of lowercase letters, one space and then
                ' the exact message, so mixed or broken lines are not counted.
                Dim found As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(reader.ReadLine(), "^[^a-z]+ ((receive|form) thread line [0-9]+)$")
                If found.Success Then whole.Add(found.Groups(1).Value)
            Loop
        End Using
        ' 2 threads × 2000 lines gives 4000 different messages, and the HashSet stops a repeated
        ' line from filling in for a lost one.
        Assert.Equal(4000, whole.Count)
    End Sub

    <Fact>
    Public Sub StartWithoutASavedPortTakesThePortTypedIntoSelectComport()
        ' A WinForms Timer ticks on the UI thread, so it runs while the dialog's message loop
        ' waits for input.
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    For Each dialog As Form In Application.OpenForms
                                        If TypeOf dialog Is SelectComport Then
                                            answer.Stop()
                                            ' The dialog's first control is taken as its port text
                                            ' box.
                                            dialog.Controls(0).Text = "/dev/ttyTyped"
                                            DirectCast(dialog.AcceptButton, Button).PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        answer.Start()
        ' Nothing is passed as the port, so starting has to ask for one through SelectComport.
        WithForm(Sub(form)
            Assert.Equal("/dev/ttyTyped", CameraAxe.ArduinoSettings.comport)
        End Sub, Nothing)
    End Sub

End Class
