Public Class TweakedTextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Event EnterPressed As EventHandler

    Overrides Function PreProcessMessage(ByRef msg As System.Windows.Forms.Message) As Boolean
        ' Only the key-down message (WM_KEYDOWN, &H100) counts: the character and key-up messages of
        ' the same key carry Enter's code too.
        Dim EnterDown As Boolean = msg.Msg = &H100 AndAlso msg.WParam.ToInt64() = CType(Keys.Enter, Int64)
        If EnterDown AndAlso Me.Multiline Then
            Dim cursorPos As Integer
            Dim preText As String
            Dim postText As String
            cursorPos = Me.SelectionStart
            preText = Me.Text.Substring(0, cursorPos)
            postText = Me.Text.Substring(cursorPos + Me.SelectionLength)
            Me.Text = preText & vbNewLine & postText
            Me.SelectionStart = cursorPos + 2
            PreProcessMessage = True
        Else
            PreProcessMessage = MyBase.PreProcessMessage(msg)
        End If


        If EnterDown Then
            RaiseEvent EnterPressed(Me, Nothing)
        End If
    End Function

End Class
