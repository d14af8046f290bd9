' Builds one tab for each class that derives directly from menu_base and keeps the values of their
' controls in XML files, with default.xml loaded on start and written on close. Loading goes from
' LoadData to SetControlValue, which finds controls by Tag and unscales values with
' GetFormatedValue. Saving goes through Save, and sending goes through SendData; both scale values
' with GetRawValue. Sending hands the list to BackgroundWorker1, and CameraAxe is set offline
' until RunWorkerCompleted sets it online again. Values pushed by CameraAxe's GotNewValue event
' are written into the matching control by gotnewvalue.
Imports System.Reflection

Public Class Form1

    Private AnswerString As String = ""


    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The save runs after the close call, and a failed save only shows a message and a log
        ' entry, because e.Cancel is never set and the form still closes.
        CameraAxe.close()

        If Save(Application.StartupPath + System.IO.Path.DirectorySeparatorChar + "default.xml") Then
        Else
            MsgBox("error saving", MsgBoxStyle.Critical, "message")
            CameraAxe.WritedebugData("error saving", CameraAxe.DebugLevel_Enum.failure)

        End If


    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.ForeColor = Color.Black

        CameraAxe.targetform = Me

        ' The handler is attached before the tabs exist, so an event raised while the form is
        ' still loading finds fewer controls to match.
        AddHandler CameraAxe.GotNewValue, AddressOf gotnewvalue

        Dim types As System.Type() = Assembly.GetExecutingAssembly().GetTypes()

        For i As Integer = 0 To types.Length - 1
            Dim t As System.Type = types(i)
            ' Only types whose immediate base is menu_base match; a class two levels below it is
            ' skipped.
            If Not t.BaseType Is Nothing Then
                If t.BaseType.Equals(GetType(menu_base)) Then
                    Try
                        Dim tmp_menu As menu_base

                        ' This needs a public parameterless constructor. If there is none,
                        ' GetConstructor gives Nothing, and the Invoke call throws. The Catch logs
                        ' the error and skips only that type.
                        tmp_menu = DirectCast(t.GetConstructor(New System.Type() {}).Invoke(New Object() {}), menu_base)
                        AddHandler tmp_menu.Event_Send, AddressOf SendData
                        Dim tmp_tabpage As New TabPage

                        tmp_tabpage.Controls.Add(tmp_menu)
                        ' Texta is also the XML section name used by Save.
                        tmp_tabpage.Text = tmp_menu.Texta
                        ' Button3 later passes this Tag to CameraAxe.ActivateMenu.
                        tmp_tabpage.Tag = tmp_menu.Tag

                        tmp_menu.Dock = DockStyle.Fill

                        MenuTab.TabPages.Add(tmp_tabpage)
                        ' Showing the tab runs the menu's Load, which fills its items and
                        ' defaults, before LoadData sets the saved values.
                        MenuTab.SelectedTab = tmp_tabpage

                    Catch ex As Exception
                        CameraAxe.WritedebugData("error create menu " & ex.ToString, CameraAxe.DebugLevel_Enum.failure)
                    End Try
                End If
            End If
        Next
        ' Every tab was selected in turn above to run its Load, so the view is reset to the first
        ' one.
        MenuTab.SelectedIndex = 0
        ' This must run after all tabs are built, because SetControlValue can only fill controls
        ' that already exist. A failed load is reported but not fatal.
        If LoadData(Application.StartupPath + System.IO.Path.DirectorySeparatorChar + "default.xml") Then

        Else
            MsgBox("error loading", MsgBoxStyle.Critical, "message")
            CameraAxe.WritedebugData("error loading default file", CameraAxe.DebugLevel_Enum.failure)
        End If
        ' LoadData defaults comport to an empty string, so a missing key, or a load that failed
        ' before reaching it, leads to the port prompt.
        If CameraAxe.ArduinoSettings.comport = "" Then
            SelectComport.ShowDialog()
            CameraAxe.ArduinoSettings.comport = SelectComport.ReturnValue
        End If
        ' The Settings tab is found by its text. Its controls are matched two levels down by the
        ' names ComboBox1 and TextBox1.
        For Each page As TabPage In MenuTab.TabPages
            If page.Text = "Settings" Then
                For Each s As Control In page.Controls
                    For Each m As Control In s.Controls
                        If m.Name = "ComboBox1" Then
                            DirectCast(m, ComboBox).Items.AddRange(CameraAxe.GetPortlist)
                            DirectCast(m, ComboBox).SelectedItem = CameraAxe.ArduinoSettings.comport
                        ElseIf m.Name = "TextBox1" Then
                            m.Text = CameraAxe.ArduinoSettings.arduino_dir
                        End If
                    Next
                Next

            End If
        Next
        ' The port is opened only after it may have been chosen in the dialog above.
        CameraAxe.InitCom(CameraAxe.ArduinoSettings.comport)
    End Sub



    ''' <summary>
    ''' Both ',' and '.' become the culture's decimal separator, so either one typed parses.
    ''' Example: "1.25" with precision 2 becomes 1.25 × 100 = 125, written as "125" (F0 rounds).
    ''' Non-numeric text with a positive precision gives "999". Precision 0 returns the text
    ''' unchanged and unchecked.
    ''' </summary>
    Private Function GetRawValue(ByVal text As String, ByVal presicion As Integer) As String
        text = text.Replace(",", Application.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
        text = text.Replace(".", Application.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
        If presicion > 0 Then
            If IsNumeric(text) Then
                Dim result As Double
                result = CDbl(text)
                result = result * (10 ^ presicion)
                Return result.ToString("F0")
            Else
                Return "999"
            End If
        Else
            Return text
        End If
    End Function
    ''' <summary>
    ''' This is the inverse of GetRawValue. For example, "125" with precision 2 becomes 1.25, and
    ''' CStr formats it with the current culture's separator. Non-numeric input with a positive
    ''' precision gives "999".
    ''' </summary>
    Private Function GetFormatedValue(ByVal text As String, ByVal presicion As Integer) As String

        If presicion > 0 Then
            If IsNumeric(text) Then
                Dim result As Double
                result = CDbl(text)
                result = result / (10 ^ presicion)
                Return CStr(result)
            Else
                Return "999"
            End If
        Else
            Return text
        End If
    End Function

    ''' <summary>
    ''' The menu's Texta is the section and each control's Tag is the key. Values are stored scaled
    ''' by GetRawValue, and checkboxes are stored as 1 or 0. A file that can't be read or written
    ''' gives False.
    ''' </summary>
    Private Function Save(ByVal path As String) As Boolean
        Try
            Dim xmlfile As New XmlConfig(path)
            xmlfile.WriteValue("programsettings", "comport", CameraAxe.ArduinoSettings.comport)
            xmlfile.WriteValue("programsettings", "arduino_dir", CameraAxe.ArduinoSettings.arduino_dir)
            xmlfile.WriteValue("programsettings", "mcu", CameraAxe.ArduinoSettings.mcu)
            xmlfile.WriteValue("programsettings", "fclk", CameraAxe.ArduinoSettings.fclk)
            xmlfile.WriteValue("programsettings", "maxflashsize", CameraAxe.ArduinoSettings.maxflashsize)


            For Each page As TabPage In MenuTab.TabPages
                For Each m As Object In page.Controls
                    ' This uses the same direct-subclass test as Form1_Load. Only three layouts
                    ' are saved: a ValueControl directly on the menu, a ValueControl on a page of
                    ' a TabControl in the menu, and a CheckBox inside a GroupBox in the menu.
                    If m.GetType.BaseType.Equals(GetType(menu_base)) Then
                        For Each s As Object In DirectCast(m, menu_base).Controls
                            If s.GetType.Equals(GetType(ValueControl)) Then
                                Dim myvaluecontrol As ValueControl
                                myvaluecontrol = DirectCast(s, ValueControl)
                                xmlfile.WriteValue(DirectCast(m, menu_base).Texta, myvaluecontrol.Tag, GetRawValue(myvaluecontrol.Value, myvaluecontrol.DecimalPresicion))
                            ElseIf s.GetType.Equals(GetType(TabControl)) Then
                                For Each tmppage As TabPage In DirectCast(s, TabControl).TabPages
                                    For Each sub_menu As Object In tmppage.Controls
                                        If sub_menu.GetType.Equals(GetType(ValueControl)) Then
                                            Dim myvaluecontrol As ValueControl
                                            myvaluecontrol = DirectCast(sub_menu, ValueControl)
                                            xmlfile.WriteValue(DirectCast(m, menu_base).Texta, myvaluecontrol.Tag, GetRawValue(myvaluecontrol.Value, myvaluecontrol.DecimalPresicion))
                                        End If
                                    Next
                                Next
                            ElseIf s.GetType.Equals(GetType(GroupBox)) Then
                                For Each mysub In DirectCast(s, GroupBox).Controls
                                    If mysub.GetType.Equals(GetType(CheckBox)) Then
                                        Dim mychcheckbox As CheckBox = DirectCast(mysub, CheckBox)
                                        Dim value As Integer = 0
                                        If mychcheckbox.Checked Then
                                            value = 1
                                        End If
                                        xmlfile.WriteValue(DirectCast(m, menu_base).Texta, mychcheckbox.Tag, value)
                                    End If
                                Next

                            End If
                        Next
                    End If
                Next
            Next
            CameraAxe.WritedebugData("done", CameraAxe.DebugLevel_Enum.always)
            ' Any exception before this point skips the call and returns False.
            xmlfile.SaveToFile(path)

            Return True
        Catch ex As Exception
            CameraAxe.WritedebugData("error save " & ex.ToString, CameraAxe.DebugLevel_Enum.failure)
            Return False
        End Try
    End Function



    ''' <summary>
    ''' The match is by Tag alone, since the section is not passed in. If two menus share a tag, the
    ''' first ValueControl found in tab order wins.
    ''' </summary>
    Private Function SetControlValue(ByVal tag As String, ByVal value As String) As Boolean
        ' Everything from the first space on is dropped, so "125 ms" becomes "125".
        If value.IndexOf(" ") > -1 Then
            value = value.Substring(0, value.IndexOf(" "))
        End If

        For Each page As TabPage In MenuTab.TabPages
            For Each m As Control In page.Controls
                If m.GetType.BaseType.Equals(GetType(menu_base)) Then
                    For Each s As Object In m.Controls
                        If s.GetType.Equals(GetType(ValueControl)) Then
                            Dim myvaluecontrol As ValueControl
                            myvaluecontrol = DirectCast(s, ValueControl)
                            ' A ValueControl match returns at once.
                            If myvaluecontrol.Tag.ToString = tag Then

                                myvaluecontrol.Value = GetFormatedValue(value, myvaluecontrol.DecimalPresicion)
                                Return True
                            End If
                        ElseIf s.GetType.Equals(GetType(TabControl)) Then
                            For Each tmppage As TabPage In DirectCast(s, TabControl).TabPages
                                For Each sub_menu As Object In tmppage.Controls
                                    If sub_menu.GetType.Equals(GetType(ValueControl)) Then
                                        Dim myvaluecontrol As ValueControl
                                        myvaluecontrol = DirectCast(sub_menu, ValueControl)
                                        If myvaluecontrol.Tag.ToString = tag Then
                                            myvaluecontrol.Value = GetFormatedValue(value, myvaluecontrol.DecimalPresicion)
                                            Return True
                                        End If
                                    End If
                                Next
                            Next
                        ElseIf s.GetType.Equals(GetType(GroupBox)) Then
                            For Each itm As Object In DirectCast(s, GroupBox).Controls
                                If itm.GetType.Equals(GetType(CheckBox)) Then
                                    Dim mychcheckbox As CheckBox = DirectCast(itm, CheckBox)
                                    ' A checkbox match does not return. The search goes on, so
                                    ' every checkbox with this tag is set, and the function ends
                                    ' with False.
                                    If mychcheckbox.Tag.ToString = tag Then
                                        ' Only "1" checks the box; any other text, empty included,
                                        ' unchecks it.
                                        If value = "1" Then
                                            mychcheckbox.Checked = True
                                        Else
                                            mychcheckbox.Checked = False
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        Next
        Return False
    End Function

    Private Function LoadData(ByVal filepath As String) As Boolean
        Try
            ' The label is reset first, so after a failed load it names no file.
            Label1.Text = "current Setting: "
            Dim datas As New XmlConfig(filepath)

            CameraAxe.ArduinoSettings.arduino_dir = datas.ReadString("programsettings", "arduino_dir", Nothing)
            CameraAxe.ArduinoSettings.mcu = datas.ReadString("programsettings", "mcu", "atmega328p")
            CameraAxe.ArduinoSettings.fclk = datas.ReadString("programsettings", "fclk", "16000000L")
            ' CInt throws on non-numeric text. That jumps to the Catch, so no menu values are
            ' loaded and the result is False.
            CameraAxe.ArduinoSettings.maxflashsize = CInt(datas.ReadString("programsettings", "maxflashsize", "30720"))
            CameraAxe.ArduinoSettings.comport = datas.ReadString("programsettings", "comport", "")

            Dim sectionname As String
            Dim key As String

            ' With "" this lists the sections. Called with a section name it is used below to list
            ' that section's keys.
            Dim sectionnames = datas.GetSectionNames("")
            For Each sectionname In sectionnames
                If Not sectionname = "programsettings" Then
                    For Each key In datas.GetSectionNames(sectionname)
                        If Not key = "" Then
                            ' The return value is ignored, so keys with no matching control are
                            ' skipped silently.
                            SetControlValue(key, datas.ReadString(sectionname, key, Nothing))
                        End If
                    Next

                End If
            Next

            Label1.Text = "current Setting: " + System.IO.Path.GetFileName(filepath)
            Return (True)
        Catch ex As Exception
            CameraAxe.WritedebugData("error loaddata " & ex.ToString, CameraAxe.DebugLevel_Enum.failure)
            Return (False)
        End Try

    End Function

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        CameraAxe.SetOnline(False)
        ' The tab's Tag was copied from its menu in Form1_Load. CameraAxe stays offline from
        ' SetOnline(False) until SetOnline(True) after the send.
        CameraAxe.ActivateMenu(MenuTab.SelectedTab.Tag.ToString)
        CameraAxe.SendData("A", True, 150)

        CameraAxe.SetOnline(True)
    End Sub


    Private Sub gotnewvalue(varname As String, datas As String)

        CameraAxe.WritedebugData("got new value " & varname & " " & datas, CameraAxe.DebugLevel_Enum.failure)
        Try
            For Each page As TabPage In MenuTab.TabPages
                For Each m As Control In page.Controls
                    ' Only controls sitting directly inside each page's control are searched, so
                    ' ValueControls in nested TabControls or GroupBoxes are never matched here,
                    ' unlike in SetControlValue.
                    For Each s As Object In m.Controls
                        If s.GetType.Equals(GetType(ValueControl)) Then
                            Dim myvaluecontrol As ValueControl
                            myvaluecontrol = DirectCast(s, ValueControl)
                            If varname = myvaluecontrol.Tag.ToString Then
                                myvaluecontrol.Value = GetFormatedValue(datas, myvaluecontrol.DecimalPresicion)
                                ' Invoke runs the tab switch on the form's thread, and the first
                                ' match ends the search.
                                Me.Invoke(Sub() MenuTab.SelectedTab = page)
                                Return
                            End If

                        End If
                    Next
                Next
            Next
            ' This is reached only when no ValueControl has a Tag equal to varname.
            CameraAxe.WritedebugData("unknown value address recieved " & varname, CameraAxe.DebugLevel_Enum.failure)
        Catch ex As Exception
            CameraAxe.WritedebugData(ex.ToString, CameraAxe.DebugLevel_Enum.failure)
        End Try

    End Sub


    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim counter As Integer = 0

        ' This runs on the worker thread and gets the list that SendData built, with each value
        ' already scaled by GetRawValue.
        Dim Datas As List(Of CameraAxe.EEPromData_Struct) = CType(e.Argument, List(Of CameraAxe.EEPromData_Struct))
        BackgroundWorker1.ReportProgress(0)
        For Each itm As CameraAxe.EEPromData_Struct In Datas

            ' An exception here ends DoWork and reaches RunWorkerCompleted as e.Error.
            CameraAxe.Send_SetEEpromValue(itm._Tag, itm._Value)

            counter += 1
            ' The / operator divides as Double, so 3 of 4 items gives CInt(75.0) = 75 rather than
            ' truncating to 0. An empty list skips the loop and reports only 0 and then 100.
            BackgroundWorker1.ReportProgress(CInt(counter / Datas.Count * 100))
        Next
        BackgroundWorker1.ReportProgress(100)
    End Sub
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ProgressBar1.Visible = False
        ' The device is set back online whether or not sending failed, matching the
        ' SetOnline(False) in SendData.
        If e.Error IsNot Nothing Then
            MsgBox("sending settings failed")
            CameraAxe.WritedebugData("sending settings failed " & e.Error.ToString, CameraAxe.DebugLevel_Enum.failure)
        End If
        CameraAxe.SetOnline(True)
    End Sub

    ''' <summary>
    ''' Handles Event_Send from every menu. Nothing returns before the progress bar or online state
    ''' is touched.
    ''' </summary>
    Private Sub SendData(obj As List(Of Object))

        If obj Is Nothing Then

            Return
        End If
        ProgressBar1.Visible = True
        CameraAxe.SetOnline(False)
        Dim Datas As List(Of CameraAxe.EEPromData_Struct)
        Datas = New List(Of CameraAxe.EEPromData_Struct)
        For Each itm In obj
            ' Only ValueControls are sent; all other items in the list are dropped.
            If itm.GetType.Equals(GetType(ValueControl)) Then
                Dim myvaluecontrol As ValueControl = DirectCast(itm, ValueControl)
                Datas.Add(New CameraAxe.EEPromData_Struct(myvaluecontrol.Tag.ToString, GetRawValue(myvaluecontrol.Value, myvaluecontrol.DecimalPresicion)))
            End If
        Next
        ' RunWorkerAsync throws if an earlier send is still running.
        BackgroundWorker1.RunWorkerAsync(Datas)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        With OpenFileDialog1
            .Filter = "*.xml | *.xml"

            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
            ' A remembered name that is not an .xml file is cleared so it is not offered with the
            ' xml filter.
            If Not .FileName.ToLower.EndsWith(".xml") Then
                .FileName = ""
            End If

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' LoadData reports success or failure itself, and also updates Label1 with the
                ' file name on success.
                If LoadData(.FileName) Then
                    CameraAxe.WritedebugData("settings load sucessfully " & .FileName, CameraAxe.DebugLevel_Enum.always)
                Else
                    MsgBox("settings load failed")
                    CameraAxe.WritedebugData("settings load failed " & .FileName, CameraAxe.DebugLevel_Enum.failure)
                End If
            End If
        End With
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        With SaveFileDialog1
            .Filter = "*.xml | *.xml"
            .AddExtension = True
            .CheckPathExists = True
            If Not .FileName.ToLower.EndsWith(".xml") Then
                .FileName = ""
            End If
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Save writes the same layout as the default.xml written on close, so a file saved
                ' here can be opened again with Button1.
                If Save(.FileName) Then
                    MsgBox("settings saved sucessfully")
                    CameraAxe.WritedebugData("settings saved sucessfully", CameraAxe.DebugLevel_Enum.always)
                Else
                    MsgBox("settings save failed")
                    CameraAxe.WritedebugData("settings save failed", CameraAxe.DebugLevel_Enum.failure)
                End If
            End If
        End With
    End Sub

End Class
