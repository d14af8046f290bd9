''' <summary>
''' Fills two No/Yes selectors on load, then on Button1 collects ValueControl instances from the
''' button's container and from its TabControl pages, and hands them to Send. SetOnline enables the
''' button only while online, so collection can only run then.
''' </summary>
Public Class menu_valve


    Private Sub menu_valve_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ValueControl3
            .Items.Add(New ValueControl.ComboBoxItem("No", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("Yes", "1"))
            .Value = 0
        End With
        With ValueControl1
            .Items.Add(New ValueControl.ComboBoxItem("No", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("Yes", "1"))
            .Value = 1
        End With
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim settings_valve As New List(Of Object)
        For Each oControl As Object In sender.Parent.Controls
            Dim xType As Type = oControl.GetType()
            ' The type must match exactly, so controls derived from ValueControl are skipped.
            If xType.Equals(GetType(ValueControl)) Then
                settings_valve.Add(oControl)
            ElseIf xType.Equals(GetType(TabControl)) Then
                For Each otab In oControl.TabPages
                    For Each oValueControl In otab.controls
                        Dim xType2 As Type = oValueControl.GetType()
                        If xType2.Equals(GetType(ValueControl)) Then
                            settings_valve.Add(oValueControl)
                        End If

                    Next
                    ' This check runs after a page is read, so the first page is always collected.
                    ' With ValueControl19 at 3, pages 0 to 2 are read and then the loop stops.
                    If oControl.tabpages.indexof(otab) >= ValueControl19.Value - 1 Then Exit For
                Next
            End If
        Next
        Me.Send(sender, settings_valve)
        settings_valve.Clear()
    End Sub

    Public Overrides Sub SetOnline(ByVal online As Boolean)
        Button1.Enabled = online
    End Sub
End Class
