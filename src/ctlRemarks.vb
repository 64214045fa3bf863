Public Class ctlRemarks

    Private Rows As New System.Collections.ArrayList
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub AddRemark(ByVal Remark As String, ByVal Time As String, ByVal Author As String)
        Dim row As New ctlRemarkRow
        row.Dock = DockStyle.Top
        Me.Controls.Add(row)
        ' Bringing each docked row to the front places it below the header and the earlier rows.
        row.BringToFront()
        row.Author = Author
        row.Time = Time
        row.Remark = Remark
        ' Read after Remark is set, since that can make the row taller.
        Me.Height += row.Height
        Rows.Add(row)
    End Sub
    Public Sub Clear()
        For Each row As Control In Rows
            Me.Controls.Remove(row)
            row.Dispose()
        Next
        Rows.Clear()
        ' 32 is the header's designer height.
        Me.Height = 32
    End Sub
End Class
