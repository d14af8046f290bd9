''' <summary>
''' One setting on a menu: its caption (Description) beside a box holding its value. With Items,
''' the box offers their texts and Value is the value of the chosen item; without, Value is the
''' text typed. The Tag names the setting, DecimalPresicion the decimals Form1 scales it by.
''' </summary>
Public Class ValueControl
    Inherits UserControl

    Public Class ComboBoxItem
        Public ReadOnly Text As String
        Public ReadOnly Value As String

        Public Sub New(ByVal text As String, ByVal value As String)
            Me.Text = text
            Me.Value = value
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Private ReadOnly DescriptionLabel As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft}
    Private ReadOnly ValueBox As New ComboBox With {.Dock = DockStyle.Right, .Width = 80}

    Public Property DecimalPresicion As Integer

    Public Sub New()
        Controls.Add(DescriptionLabel)
        Controls.Add(ValueBox)
    End Sub

    ' The box is never wider than the control, so a narrow control shows its value.
    Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
        ValueBox.Width = Math.Min(ValueBox.Width, ClientSize.Width)
        MyBase.OnLayout(e)
    End Sub

    Public Property Description As String
        Get
            Return DescriptionLabel.Text
        End Get
        Set(ByVal value As String)
            DescriptionLabel.Text = value
        End Set
    End Property

    Public ReadOnly Property Items As ComboBox.ObjectCollection
        Get
            Return ValueBox.Items
        End Get
    End Property

    Public Property Value As String
        Get
            For Each item As ComboBoxItem In Items
                If item.Text = ValueBox.Text Then Return item.Value
            Next
            Return ValueBox.Text
        End Get
        Set(ByVal value As String)
            For Each item As ComboBoxItem In Items
                If item.Value = value Then
                    ValueBox.SelectedItem = item
                    Return
                End If
            Next
            ValueBox.Text = value
        End Set
    End Property

End Class
