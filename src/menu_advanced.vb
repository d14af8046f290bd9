Option Explicit On
Public Class menu_advanced

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub menu_advanced_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Load the ComboBoxes on Form Load

        With ValueControl2
            .Items.Clear()
            ' Each entry pairs its display text with a numeric string code; the default choice
            ' below is set by that code, so "1" picks Sensor1.
            .Items.Add(New ValueControl.ComboBoxItem("None", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("Sensor1", "1"))
            .Items.Add(New ValueControl.ComboBoxItem("Sensor2", "2"))
            ' Codes 3 and 4 stand for the two sensors combined with "or" and with "and".
            .Items.Add(New ValueControl.ComboBoxItem("S1 or S2", "3"))
            .Items.Add(New ValueControl.ComboBoxItem("S1 and S2", "4"))
            .Value = "1"
        End With
        With ValueControl3
            .Items.Add(New ValueControl.ComboBoxItem("None", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("Sensor1", "1"))
            .Items.Add(New ValueControl.ComboBoxItem("Sensor2", "2"))
            .Items.Add(New ValueControl.ComboBoxItem("S1 or S2", "3"))
            .Items.Add(New ValueControl.ComboBoxItem("S1 and S2", "4"))
            .Value = "0"
        End With
        With ValueControl4
            ' These yes/no lists use code 0 for No and 1 for Yes, and both start on No.
            .Items.Add(New ValueControl.ComboBoxItem("No", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("Yes", "1"))
            .Value = "0"
        End With
        With ValueControl5
            .Items.Add(New ValueControl.ComboBoxItem("No", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("Yes", "1"))
            .Value = "0"
        End With
        With ValueControl6
            ' Modes are coded 0 to 3 in list order, and both mode lists start on High (code 1).
            .Items.Add(New ValueControl.ComboBoxItem("Low", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("High", "1"))
            .Items.Add(New ValueControl.ComboBoxItem("Threshold", "2"))
            .Items.Add(New ValueControl.ComboBoxItem("Digital", "3"))
            .Value = "1"
        End With
        With ValueControl7
            .Items.Add(New ValueControl.ComboBoxItem("Low", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("High", "1"))
            .Items.Add(New ValueControl.ComboBoxItem("Threshold", "2"))
            .Items.Add(New ValueControl.ComboBoxItem("Digital", "3"))
            .Value = "1"
        End With
        With ValueControl8
            ' On is code 0, and codes 1 and 2 pick which device is switched off.
            .Items.Add(New ValueControl.ComboBoxItem("On", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("Off_Dev1", "1"))
            .Items.Add(New ValueControl.ComboBoxItem("Off_Dev2", "2"))
            .Value = "0"
        End With
        With ValueControl9
            .Items.Add(New ValueControl.ComboBoxItem("On", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("Off_Dev1", "1"))
            .Items.Add(New ValueControl.ComboBoxItem("Off_Dev2", "2"))
            .Value = "0"
        End With
    End Sub

    ''' <summary>
    ''' Gathers every ValueControl that sits directly in the same container as the clicked button
    ''' and hands that list, along with the button, to Send, so each selection made in this form
    ''' goes out in one call.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim settings_advanced As New List(Of Object)

        For Each control1 As Object In sender.Parent.Controls
            ' The exact-type comparison means controls of a type derived from ValueControl are not
            ' collected, and controls nested inside other containers are never reached.
            If control1.GetType.Equals(GetType(ValueControl)) Then
                settings_advanced.Add(control1)
            End If
        Next

        Send(sender, settings_advanced)
        settings_advanced.Clear()

    End Sub

    ''' <summary>
    ''' Tying Button5 to the online state keeps the send click from being raised while the form is
    ''' offline.
    ''' </summary>
    Public Overrides Sub SetOnline(ByVal online As Boolean)
        Me.Button5.Enabled = online
    End Sub
End Class
