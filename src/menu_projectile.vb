''' <summary>
''' Fills two value controls with unit choices (Inch or Cm) and level choices (Low or High) on load;
''' on click, gathers every ValueControl sharing the button's container and hands them to Send, and
''' the button is enabled only while SetOnline reports online.
''' </summary>
Public Class menu_projectile
    Inherits CameraAxeRemote.menu_base

    Private Sub menu_projectile_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With ValueControl10
            .Items.Add(New ValueControl.ComboBoxItem("Inch", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("Cm", "1"))
            .Value = "0"
        End With
        With ValueControl11
            .Items.Add(New ValueControl.ComboBoxItem("Low", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("High", "1"))
            .Value = "0"
        End With
    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim list As New List(Of Object)
        For Each control In sender.Parent.Controls
            ' The exact type comparison skips controls derived from ValueControl, so only plain
            ' ValueControl instances are sent.
            If control.GetType.Equals(GetType(ValueControl)) Then
                list.Add(control)
            End If
        Next
        Send(sender, list)
        list.Clear()
    End Sub

    Public Overrides Sub SetOnline(ByVal online As Boolean)
        Button6.Enabled = online
    End Sub

End Class
