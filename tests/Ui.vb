Imports System.Reflection

''' <summary>
''' Answers, on the UI thread, the modal dialogs and message boxes that a command opens: a message
''' box's text is recorded and its first button (OK, Yes) clicked; any other dialog gets the next
''' queued answer, or is cancelled when none is left.
''' </summary>
Public Class Ui
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    Private ReadOnly Seen As New HashSet(Of Form)
    Private Answering As Boolean
    Private WithEvents Ticker As New Timer With {.Interval = 50}

    Public Sub New()
        Ticker.Start()
    End Sub

    Public Sub Answer(ByVal act As Action(Of Form))
        Answers.Enqueue(act)
    End Sub

    ''' <summary>Only the newest modal form is answered; a dialog waits while its answer runs.</summary>
    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Modal AndAlso o.Visible)
        If f Is Nothing OrElse Seen.Contains(f) Then Return
        If f.GetType().Name = "MessageBoxForm" Then
            Seen.Add(f)
            Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
            f.BeginInvoke(New MethodInvoker(AddressOf f.Controls.OfType(Of Button).First().PerformClick))
        ElseIf Not Answering AndAlso Answers.Count > 0 Then
            Dim act As Action(Of Form) = Answers.Dequeue()
            Answering = True
            f.BeginInvoke(New MethodInvoker(Sub()
                                                Try
                                                    act(f)
                                                Finally
                                                    Answering = False
                                                End Try
                                            End Sub))
        ElseIf Not Answering Then
            Seen.Add(f)
            f.BeginInvoke(New MethodInvoker(Sub() f.DialogResult = DialogResult.Cancel))
        End If
    End Sub

    ''' <summary>Lets the UI thread handle what is waiting for about the given time.</summary>
    Public Shared Sub Pump(Optional ByVal ms As Integer = 300)
        Dim until As Date = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Now < until
    End Sub

    Public Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    Public Shared Sub Fill(ByVal f As Control, ByVal ParamArray nameValues() As String)
        For i As Integer = 0 To nameValues.Length - 1 Step 2
            Find(Of Control)(f, nameValues(i)).Text = nameValues(i + 1)
        Next
    End Sub

    Public Shared Sub Click(ByVal f As Control, ByVal name As String)
        Find(Of Button)(f, name).PerformClick()
    End Sub

    ''' <summary>
    ''' Hands a box the key-down, character and key-up messages of one Enter press, as the message
    ''' loop does; returns whether it handled the key-down.
    ''' </summary>
    Public Shared Function PressEnter(ByVal box As Control) As Boolean
        PressEnter = box.PreProcessMessage(Message.Create(box.Handle, &H100, New IntPtr(13), IntPtr.Zero))
        box.PreProcessMessage(Message.Create(box.Handle, &H102, New IntPtr(13), IntPtr.Zero))
        box.PreProcessMessage(Message.Create(box.Handle, &H101, New IntPtr(13), IntPtr.Zero))
    End Function

    ''' <summary>Raises a control's event, such as DoubleClick, through its protected On method.</summary>
    Public Shared Sub Raise(ByVal c As Control, ByVal eventName As String)
        c.GetType().GetMethod("On" & eventName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
