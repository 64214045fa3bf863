Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        lblVersion.Text = "Version " & Utils.AddinVersion
    End Sub

End Class
