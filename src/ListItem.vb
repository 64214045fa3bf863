''' <summary>
''' An item of a list or combo box: Text is shown (DisplayMember) and Value kept (ValueMember).
''' </summary>
Public Class ListItem
    Private _text As String
    Private _value As String

    Public Sub New(ByVal text As String, ByVal value As String)
        _text = text
        _value = value
    End Sub

    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return _value
        End Get
        Set(ByVal value As String)
            _value = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return _text
    End Function
End Class
