''' <summary>
''' Shared Send disables the calling button, then raises Event_Send with a list of objects;
''' SetOnline is an empty overridable hook.
''' </summary>
Public Class menu_base

    Private _Text As String
    Public Property Texta As String
        Get
            Return _Text
        End Get
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property

    Public Delegate Sub Event_SendEventHandler(ByVal obj As List(Of Object))
    Public Event Event_Send As Event_SendEventHandler


    Public Sub Send(ByVal sender As Object, ByVal obj As List(Of Object))

        If (sender IsNot Nothing) Then
            ' A sender that is not a Button makes CType throw before any event is raised.
            CType(sender, Button).Enabled = False
        End If

        RaiseEvent Event_Send(obj)
    End Sub

    Public Overridable Sub SetOnline(ByVal online As Boolean)
    End Sub

End Class
