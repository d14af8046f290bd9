''' <summary>
''' On load the unit selector offers Inch or Cm with Inch preselected; Button4 gathers each
''' ValueControl sharing its parent and passes them to Send, and SetOnline makes Button4 clickable
''' only while online.
''' </summary>
Public Class menu_gravity

    Private Sub menu_gravity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ValueControl1
            .Items.Add(New ValueControl.ComboBoxItem("Inch", "0"))
            .Items.Add(New ValueControl.ComboBoxItem("Cm", "1"))
            .Value = "0"
        End With
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim obj As New List(Of Object)

        For Each ctrl As Object In sender.Parent.Controls
            ' Exact type match, so controls subclassing ValueControl are left out.
            If (ctrl.GetType.Equals(GetType(ValueControl))) Then
                obj.Add(ctrl)
            End If
        Next

        Send(sender, obj)
        obj.Clear()
    End Sub

    Public Overrides Sub SetOnline(ByVal online As Boolean)
        Button4.Enabled = online
    End Sub
End Class
