''' <summary>
''' On load ValueControl12 offers No or Yes with No preselected; Button7 gathers each ValueControl
''' sharing its parent and passes them to Send, which disables Button7 until SetOnline enables it
''' again.
''' </summary>
Public Class menu_intervalometer

    Private Sub menu_intervalometer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ValueControl12
            .Items.Add(New ValueControl.ComboBoxItem("No", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("Yes", "1"))
            .Value = 0
        End With
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim obj As New List(Of Object)

        ' Only direct children of the button's parent are scanned; ValueControls nested in
        ' containers are not collected.
        For Each ctrl As Object In sender.Parent.Controls
            If (ctrl.GetType.Equals(GetType(ValueControl))) Then
                obj.Add(ctrl)
            End If
        Next

        Send(sender, obj)
        obj.Clear()
    End Sub

    Public Overrides Sub SetOnline(ByVal online As Boolean)
        Button7.Enabled = online
    End Sub
End Class
