' A settings form that loads fixed choices into three value controls, sends its value controls to
' the device, tests a serial port, and rebuilds and uploads the device firmware. Button3 picks and
' checks an Arduino folder. Button1 checks it again, fills the shared CameraAxe.ArduinoSettings
' and starts BackgroundWorker1. DoWork compiles, uploads and polls for a reconnect, reporting
' CompileState values that ProgressChanged shows in Label4. RunWorkerCompleted re-enables Button1,
' so only one build runs at a time.
Imports System.IO
Imports System.IO.Ports


Public Class menu_settings
    Inherits menu_base

    ''' <summary>
    ''' Sent as the UserState of ReportProgress, with the percentage always 0, and mapped to label
    ''' text in BackgroundWorker1_ProgressChanged.
    ''' </summary>
    Private Enum CompileState
        Compile
        Upload
        uploadsuccessfull
        timeforeeprom
        compilefailed
        uploadfailed
        reboot
        done
    End Enum


    Private Sub menu_settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each item pairs display text with the stored value, and setting Value picks the matching
        ' item, so "1" selects "On" by default.
        With ValueControl1
            .Items.Add(New ValueControl.ComboBoxItem("Off", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("On", "1"))
            .Items.Add(New ValueControl.ComboBoxItem("10sec ", "2"))
            .Value = "1"
        End With

        With ValueControl2
            .Items.Add(New ValueControl.ComboBoxItem("Menu", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("Photo", "1"))
            .Value = "0"
        End With

        With ValueControl3
            .Items.Add(New ValueControl.ComboBoxItem("Preset 1", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("Preset 2", "1"))
            .Items.Add(New ValueControl.ComboBoxItem("Preset 3", "2"))
            .Items.Add(New ValueControl.ComboBoxItem("Preset 4", "3"))
            .Value = "0"
        End With
    End Sub

    ''' <summary>
    ''' Returns True only when the folder and its hardware, libraries and libraries/DogmCA
    ''' subfolders all exist. Only a missing DogmCA folder also shows a message box.
    ''' </summary>
    Function VerifyArduino(ByVal path As String) As Boolean
        If IO.Directory.Exists(path) = False Then Return False
        If IO.Directory.Exists(path & IO.Path.DirectorySeparatorChar & "hardware") = False Then Return False
        If IO.Directory.Exists(path & IO.Path.DirectorySeparatorChar & "libraries") = False Then Return False
        If IO.Directory.Exists(path & IO.Path.DirectorySeparatorChar & "libraries" & IO.Path.DirectorySeparatorChar & "DogmCA") = False Then
            MsgBox("copy DogmCA directory from original cameraaxesource to arduino dir/libraries directory")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' The send button is usable only while the base reports the device online.
    ''' </summary>
    Public Overrides Sub SetOnline(ByVal online As Boolean)
        Me.Button4.Enabled = online
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim controllst As New List(Of Object)

        ' Late-bound over the clicked button's parent container. Only ValueControls placed
        ' directly in it are collected, not ones inside nested containers.
        For Each ctrl In sender.Parent.Controls
            If ctrl.GetType().Equals(GetType(ValueControl)) Then
                controllst.Add(ctrl)
            End If
        Next
        Send(sender, controllst)
        controllst.Clear()
    End Sub
    Private WithEvents myComPort As SerialPort

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        If ComboBox1.SelectedItem Is Nothing = False Then
            ' Result codes handled: 0 means success, -1 and -2 are errors, and -10 or below means
            ' a device without the extension. On errors, CameraAxe.close is called. Other values,
            ' such as -5, show nothing and close nothing.
            Dim result As Integer = CameraAxe.InitCom(ComboBox1.SelectedItem)

            If (result = 0) Then
                MsgBox("talk to camera axe successfull")
                ' The port is stored only on success, so the reconnect loop after an upload reuses
                ' it.
                CameraAxe.ArduinoSettings.comport = ComboBox1.SelectedItem
            ElseIf (result = -1) Then
                MsgBox("illegal selection")
                CameraAxe.close()
            ElseIf (result = -2) Then
                MsgBox("no connected device found")
                CameraAxe.close()
            ElseIf (result <= -10) Then
                MsgBox("device found, but it looks as it doesn't have the remote control extenstion")
                CameraAxe.close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds one entry per CheckBox directly in GroupBox1 whose Tag starts with "USE", copying the
    ''' Tag and the checked state.
    ''' </summary>
    Function BuildUselist() As List(Of CameraAxe.Arduino.UseList)
        Dim ret As New List(Of CameraAxe.Arduino.UseList)
        For Each chk In Me.GroupBox1.Controls
            If chk.GetType().Equals(GetType(CheckBox)) Then
                If chk.tag.startswith("USE") Then
                    Dim temp As CameraAxe.Arduino.UseList
                    temp.Tag = chk.tag
                    If chk.checked Then
                        temp.use = True

                    Else
                        temp.use = False
                    End If
                    ret.Add(temp)
                End If
            End If
        Next
        Return ret
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        ' Checks the text box contents rather than the stored arduino_dir.
        If VerifyArduino(TextBox1.Text) = False Then
            MsgBox("you need to specifiy an proper arduino directory to reprogram the cameraaxe")

        Else

            ' The build output goes to "obj" and the sources are read from "cameraAxe", both under
            ' the application's startup folder.
            CameraAxe.ArduinoSettings.builddir = Application.StartupPath & Path.DirectorySeparatorChar & "obj"
            CameraAxe.ArduinoSettings.sourcedir = Application.StartupPath & Path.DirectorySeparatorChar & "cameraAxe"
            CameraAxe.ArduinoSettings.tempname = "cameraAxe.cpp"

            CameraAxe.ArduinoSettings.uselist = BuildUselist()


            ' Disabled until RunWorkerCompleted, which keeps a second run from starting while the
            ' worker is busy.
            Me.Button1.Enabled = False

            BackgroundWorker1.RunWorkerAsync(CameraAxe.ArduinoSettings)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread with the settings object passed to RunWorkerAsync. Label updates
    ''' go through ReportProgress.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim arduino As New CameraAxe.Arduino
        arduino.Settings = e.Argument


        BackgroundWorker1.ReportProgress(0, CompileState.Compile)
        If (arduino.Compile()) Then
            ' Called only after a successful compile, and before the upload starts.
            CameraAxe.close()

            BackgroundWorker1.ReportProgress(0, CompileState.Upload)

            If (arduino.Upload()) Then
                BackgroundWorker1.ReportProgress(0, CompileState.uploadsuccessfull)
                ' The log is written to "compile.txt" after either upload outcome.
                arduino.WriteCMDLogfile("compile.txt")
                BackgroundWorker1.ReportProgress(0, CompileState.reboot)
            Else
                BackgroundWorker1.ReportProgress(0, CompileState.uploadfailed)
                arduino.WriteCMDLogfile("compile.txt")
                MsgBox("upload failed")
            End If

            ' Reported whether or not the upload succeeded, so the label ends up on "reboot" and
            ' then "done".
            BackgroundWorker1.ReportProgress(0, CompileState.reboot)
            Dim timeout As New Stopwatch
            timeout.Start()
            ' Tries InitCom at least once, then keeps retrying until it returns 0 or more than
            ' 5000 ms have passed.
            While CameraAxe.InitCom(CameraAxe.ArduinoSettings.comport) <> 0
                Application.DoEvents()
                If timeout.ElapsedMilliseconds > 5000 Then Exit While
            End While
            ' Reported after a timeout as well as after a reconnect.
            BackgroundWorker1.ReportProgress(0, CompileState.done)

        Else
            BackgroundWorker1.ReportProgress(0, CompileState.compilefailed)
            MsgBox("compiling the Cameraaxe sources failed, please check compile.log")
            arduino.WriteCMDLogfile("compile.txt")
        End If
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' Runs on the UI thread, where Label4 can be changed directly.
        Select Case CType(e.UserState, CompileState)
            Case CompileState.Compile : Me.Label4.Text = "compiling"
            Case CompileState.Upload : Me.Label4.Text = "uploading"
            Case CompileState.uploadfailed : Me.Label4.Text = "upload failed"
            Case CompileState.compilefailed : Me.Label4.Text = "compile failed"
            Case CompileState.uploadsuccessfull : Me.Label4.Text = "upload successfull"
            Case CompileState.reboot : Me.Label4.Text = "reboot"
            Case CompileState.done : Me.Label4.Text = "done"
        End Select
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Runs after success, failure or an exception in DoWork alike.
        Me.Button1.Enabled = True
    End Sub

    ''' <summary>
    ''' The dialog opens at the stored arduino_dir. Its result isn't checked, so after a cancel the
    ''' unchanged path is verified again.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        With Me.FolderBrowserDialog1
            .ShowNewFolderButton = False
            .SelectedPath = CameraAxe.ArduinoSettings.arduino_dir
            .ShowDialog()
            If VerifyArduino(.SelectedPath) = False Then
                MsgBox("seems to be no proper arduino installation")
            Else
                Me.TextBox1.Text = .SelectedPath
                CameraAxe.ArduinoSettings.arduino_dir = Me.TextBox1.Text
                ' Trims one trailing separator, so "C:\arduino\" is stored as "C:\arduino", while
                ' TextBox1 keeps the untrimmed text.
                If (CameraAxe.ArduinoSettings.arduino_dir.EndsWith(Path.DirectorySeparatorChar)) Then
                    CameraAxe.ArduinoSettings.arduino_dir = CameraAxe.ArduinoSettings.arduino_dir.Substring(0, CameraAxe.ArduinoSettings.arduino_dir.Length - 1)
                End If
            End If
        End With
    End Sub


End Class
