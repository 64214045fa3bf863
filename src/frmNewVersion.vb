Public Class frmNewVersion
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shows, without blocking, what the version check returned: the new version, the download
    ''' address and the details.
    ''' </summary>
    Public Overloads Sub Show(ByVal NewVersion As String, ByVal Link As String, ByVal Details As String)
        lblVersion.Text = "Version " & NewVersion & " is available."
        lnkDownload.Text = Link
        txtDetails.Text = Details
        Me.Show()
    End Sub

    Private Sub lnkDownload_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDownload.LinkClicked
        System.Diagnostics.Process.Start(lnkDownload.Text)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
