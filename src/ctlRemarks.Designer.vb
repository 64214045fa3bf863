<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlRemarks
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents pnlBack As System.Windows.Forms.Panel
    Friend WithEvents pnlRemark As System.Windows.Forms.Panel
    Friend WithEvents pnlAuthorBack As System.Windows.Forms.Panel
    Friend WithEvents pnlAuthor As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pnlBack = New System.Windows.Forms.Panel
        Me.pnlRemark = New System.Windows.Forms.Panel
        Me.pnlAuthorBack = New System.Windows.Forms.Panel
        Me.pnlAuthor = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlBack.SuspendLayout()
        Me.pnlRemark.SuspendLayout()
        Me.pnlAuthorBack.SuspendLayout()
        Me.pnlAuthor.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBack
        '
        Me.pnlBack.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlBack.Controls.Add(Me.pnlRemark)
        Me.pnlBack.Controls.Add(Me.pnlAuthorBack)
        Me.pnlBack.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBack.DockPadding.All = 1
        Me.pnlBack.Location = New System.Drawing.Point(0, 0)
        Me.pnlBack.Name = "pnlBack"
        Me.pnlBack.Size = New System.Drawing.Size(528, 32)
        Me.pnlBack.TabIndex = 3
        '
        'pnlRemark
        '
        Me.pnlRemark.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRemark.Controls.Add(Me.Label2)
        Me.pnlRemark.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRemark.Location = New System.Drawing.Point(141, 1)
        Me.pnlRemark.Name = "pnlRemark"
        Me.pnlRemark.Size = New System.Drawing.Size(386, 30)
        Me.pnlRemark.TabIndex = 2
        '
        'pnlAuthorBack
        '
        Me.pnlAuthorBack.Controls.Add(Me.pnlAuthor)
        Me.pnlAuthorBack.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlAuthorBack.DockPadding.Right = 1
        Me.pnlAuthorBack.Location = New System.Drawing.Point(1, 1)
        Me.pnlAuthorBack.Name = "pnlAuthorBack"
        Me.pnlAuthorBack.Size = New System.Drawing.Size(140, 30)
        Me.pnlAuthorBack.TabIndex = 3
        '
        'pnlAuthor
        '
        Me.pnlAuthor.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAuthor.Controls.Add(Me.Label1)
        Me.pnlAuthor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAuthor.Location = New System.Drawing.Point(0, 0)
        Me.pnlAuthor.Name = "pnlAuthor"
        Me.pnlAuthor.Size = New System.Drawing.Size(139, 30)
        Me.pnlAuthor.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Author"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(386, 30)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Message"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctlRemarks
        '
        Me.Controls.Add(Me.pnlBack)
        Me.Name = "ctlRemarks"
        Me.Size = New System.Drawing.Size(528, 32)
        Me.pnlBack.ResumeLayout(False)
        Me.pnlRemark.ResumeLayout(False)
        Me.pnlAuthorBack.ResumeLayout(False)
        Me.pnlAuthor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
