Imports System.IO

Public Class FirmwareTests

    Private Shared ReadOnly ArduinoFolder As String = Path.GetFullPath(Path.Combine(BoxStandIn.StubsBin(), "..", "arduino"))
    Private Shared ReadOnly StandInSketchFolder As String = Path.GetFullPath(Path.Combine(BoxStandIn.StubsBin(), "..", "cameraAxe"))

    <Fact>
    Public Sub SendMenusBuildsUploadsAndReconnects()
        Dim sketchFolder As String = Path.Combine(Application.StartupPath, "cameraAxe")
        Directory.CreateDirectory(sketchFolder)
        File.Copy(Path.Combine(StandInSketchFolder, "cameraAxe.ino"), Path.Combine(sketchFolder, "cameraAxe.ino"), True)
        ' Removing compile.txt first means the later check that it exists shows this run wrote it.
        File.Delete("compile.txt")
        Using box As New BoxStandIn(), dialogs As New DialogCloser()
            WithForm(Sub(form)
                Dim settings As menu_settings = MenuOf(Of menu_settings)(form)
                ' The assertions below expect checkboxes 1 and 5 to enable the advanced and
                ' gravity defines and to leave the valve define commented out.
                settings.CheckBox1.Checked = True
                settings.CheckBox5.Checked = True
                settings.Button1.PerformClick()
                ' Up to 120 seconds is allowed for Button1 to come back enabled, the sign that
                ' building and uploading ended.
                WaitUntil(Function() settings.Button1.Enabled, 120)
                Assert.Equal("done", settings.Label4.Text)
                Assert.Empty(dialogs.Messages)

                Dim sketch() As String = File.ReadAllLines(Path.Combine(Application.StartupPath, "obj", "cameraAxe.cpp"))
                Assert.Contains("#define USE_ADVANCEDMENU", sketch)
                Assert.Contains("#define USE_GRAVITYMENU", sketch)
                Assert.Contains("//#define USE_VALVEMENU", sketch)
                Assert.True(File.Exists(Path.Combine(Application.StartupPath, "obj", "cameraAxe.cpp.hex")))
                Assert.True(File.Exists("compile.txt"))
                Dim printed As List(Of String) = box.Printed()
                Dim uploaded As String = printed.Find(Function(line) line.StartsWith("uploaded "))
                Assert.Matches("^uploaded [1-9][0-9]* bytes$", uploaded)
                ' Only the lines from the upload message on are searched, so the "G" must be a new
                ' menu query made after the upload.
                Assert.Contains("received G", printed.GetRange(printed.IndexOf(uploaded), printed.Count - printed.IndexOf(uploaded)))
                Assert.DoesNotContain("offline", form.Text)
            End Sub, box.Port, arduinoDir:=ArduinoFolder)
        End Using
    End Sub

    <Fact>
    Public Sub TranslateInoSwitchesUseLinesAndDeclaresFunctions()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(folder)
        ' The sketch has two USE defines, a body on the next line, a signature split over two
        ' lines and a brace on the same line.
        File.WriteAllLines(Path.Combine(folder, "sketch.ino"), {
            "#define USE_ADVANCEDMENU", "#define USE_VALVEMENU", "#include <EEPROM.h>", "",
            "int later(int x)", "{", "  return x;", "}",
            "void split(int a,", "           int b)", "{", "}",
            "void sameLine() {", "}", ""})
        Dim arduino As New CameraAxe.Arduino
        arduino.Settings.builddir = folder
        arduino.Settings.tempname = "sketch.cpp"
        arduino.Settings.uselist = New List(Of CameraAxe.Arduino.UseList) From {
            New CameraAxe.Arduino.UseList With {.Tag = "USE_ADVANCEDMENU", .use = False},
            New CameraAxe.Arduino.UseList With {.Tag = "USE_VALVEMENU", .use = True}}
        ' TranslateINO is Private, so it is called by reflection with the folder as its one
        ' argument.
        CallPrivate(arduino, "TranslateINO", folder)

        Dim written As New List(Of String)(File.ReadAllLines(Path.Combine(folder, "sketch.cpp")))
        Directory.Delete(folder, True)
        ' The first written line is skipped. The disabled define is commented out and Arduino.h is
        ' added after the sketch's include. Each function gets a prototype, with the split
        ' signature joined by one space.
        Assert.Equal({"//#define USE_ADVANCEDMENU", "#define USE_VALVEMENU", "#include <EEPROM.h>", "#include ""Arduino.h""", "int later(int x);", "void split(int a, int b);", "void sameLine();"}, written.GetRange(1, 7))
    End Sub

    <Fact>
    Public Sub CompileAndUploadWorkInAFolderWithASpace()
        ' The folder name ends in " build", so every path handed to the tools contains a space.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & " build")
        Dim arduino As New CameraAxe.Arduino
        arduino.Settings.arduino_dir = ArduinoFolder
        arduino.Settings.sourcedir = StandInSketchFolder
        arduino.Settings.builddir = folder
        arduino.Settings.tempname = "cameraAxe.cpp"
        arduino.Settings.mcu = "atmega328p"
        arduino.Settings.fclk = "16000000L"
        arduino.Settings.maxflashsize = 30720
        arduino.Settings.uselist = New List(Of CameraAxe.Arduino.UseList)
        Using box As New BoxStandIn()
            ' The port exists only once BoxStandIn has made the pseudo-terminal, so it is set
            ' inside the Using.
            arduino.Settings.comport = box.Port
            Assert.True(arduino.Compile())
            Assert.True(arduino.Upload())
        End Using
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub ArduinoFolderButtonTakesOnlyAnArduinoFolder()
        Using dialogs As New DialogCloser()
            ' The form starts with the temp folder as its Arduino folder and a port that cannot
            ' open.
            WithForm(Sub(form)
                Dim settings As menu_settings = MenuOf(Of menu_settings)(form)
                ' The dialog is closed unanswered, so it keeps the folder it was opened on.
                settings.Button3.PerformClick()
                Assert.Equal({"seems to be no proper arduino installation"}, dialogs.Messages)
                ' Once the setting points at the real folder, the unanswered dialog keeps it, and
                ' the button takes it.
                CameraAxe.ArduinoSettings.arduino_dir = ArduinoFolder
                settings.Button3.PerformClick()
                Assert.Equal(ArduinoFolder, settings.TextBox1.Text)
                Assert.Equal(ArduinoFolder, CameraAxe.ArduinoSettings.arduino_dir)
                ' A folder inside the installation is not taken as one.
                Assert.False(settings.VerifyArduino(Path.Combine(ArduinoFolder, "libraries")))
            End Sub, "/dev/ttyNoCameraAxe", arduinoDir:=Path.GetTempPath())
        End Using
    End Sub

End Class
