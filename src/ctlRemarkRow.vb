''' <summary>
''' A user control that shows one remark with its author and time, and grows tall enough to show a
''' remark with several lines.
''' </summary>
Public Class ctlRemarkRow

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property Author() As String
        Get
            Return Me.lblAuthor.Text
        End Get
        Set(ByVal Value As String)
            Me.lblAuthor.Text = Value
        End Set
    End Property
    Public Property Time() As String
        Get
            Return Me.lblTime.Text
        End Get
        Set(ByVal Value As String)
            Me.lblTime.Text = Value
        End Set
    End Property
    Public Property Remark() As String
        Get
            Return Me.txtRemark.Text
        End Get
        Set(ByVal Value As String)
            Me.txtRemark.Text = Value
            ' Counts line feeds plus one, so "a" + Lf + "b" + Lf + "c" gives 3.
            Dim Lines As Integer = Value.Split(ControlChars.Lf).Length
            ' Two or fewer lines keep the designer height, and a later shorter remark does not
            ' shrink it back.
            If Lines > 2 Then
                ' Allows 17 pixels per line, so 3 lines give 51.
                Me.txtRemark.Height = Lines * 17
                Me.Height = Me.txtRemark.Height
            End If
        End Set
    End Property

    Private Sub ctlRemarkRow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
