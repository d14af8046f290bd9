''' <summary>
''' Asks for the serial port when none is saved: the ports of CameraAxe.GetPortlist, or one typed.
''' ReturnValue is the port chosen with OK.
''' </summary>
Public Class SelectComport
    Inherits Form

    Public ReturnValue As String = ""
    Private ReadOnly PortBox As New ComboBox With {.Location = New Point(12, 12), .Width = 180}
    Private WithEvents OkButton As New Button With {.Location = New Point(200, 11), .Text = "OK"}

    Public Sub New()
        Text = "select comport"
        ClientSize = New Size(290, 45)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Controls.Add(PortBox)
        Controls.Add(OkButton)
        AcceptButton = OkButton
    End Sub

    Private Sub SelectComport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PortBox.Items.Clear()
        PortBox.Items.AddRange(CameraAxe.GetPortlist)
    End Sub

    Private Sub OkButton_Click(sender As Object, e As EventArgs) Handles OkButton.Click
        ReturnValue = PortBox.Text
        DialogResult = DialogResult.OK
    End Sub
End Class
