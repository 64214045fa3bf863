<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlRemarkRow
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

    Friend WithEvents pnlAuthor As System.Windows.Forms.Panel
    Friend WithEvents txtRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblAuthor As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents pnlBack As System.Windows.Forms.Panel
    Friend WithEvents pnlRemark As System.Windows.Forms.Panel
    Friend WithEvents pnlAuthorBack As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ctlRemarkRow))
        Me.pnlAuthor = New System.Windows.Forms.Panel
        Me.lblTime = New System.Windows.Forms.Label
        Me.lblAuthor = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txtRemark = New System.Windows.Forms.RichTextBox
        Me.pnlBack = New System.Windows.Forms.Panel
        Me.pnlRemark = New System.Windows.Forms.Panel
        Me.pnlAuthorBack = New System.Windows.Forms.Panel
        Me.pnlAuthor.SuspendLayout()
        Me.pnlBack.SuspendLayout()
        Me.pnlRemark.SuspendLayout()
        Me.pnlAuthorBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlAuthor
        '
        Me.pnlAuthor.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAuthor.Controls.Add(Me.lblTime)
        Me.pnlAuthor.Controls.Add(Me.lblAuthor)
        Me.pnlAuthor.Controls.Add(Me.PictureBox1)
        Me.pnlAuthor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAuthor.Location = New System.Drawing.Point(0, 0)
        Me.pnlAuthor.Name = "pnlAuthor"
        Me.pnlAuthor.Size = New System.Drawing.Size(139, 47)
        Me.pnlAuthor.TabIndex = 0
        '
        'lblTime
        '
        Me.lblTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.Location = New System.Drawing.Point(8, 24)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(120, 16)
        Me.lblTime.TabIndex = 2
        Me.lblTime.Text = "10/10/2000 12:00:00  AM"
        '
        'lblAuthor
        '
        Me.lblAuthor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuthor.Location = New System.Drawing.Point(24, 8)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.Size = New System.Drawing.Size(112, 16)
        Me.lblAuthor.TabIndex = 1
        Me.lblAuthor.Text = "Author"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'txtRemark
        '
        Me.txtRemark.BackColor = System.Drawing.SystemColors.Control
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtRemark.Location = New System.Drawing.Point(2, 2)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.ReadOnly = True
        Me.txtRemark.Size = New System.Drawing.Size(288, 46)
        Me.txtRemark.TabIndex = 1
        Me.txtRemark.Text = "Remark"
        Me.txtRemark.WordWrap = False
        '
        'pnlBack
        '
        Me.pnlBack.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlBack.Controls.Add(Me.pnlRemark)
        Me.pnlBack.Controls.Add(Me.pnlAuthorBack)
        Me.pnlBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBack.DockPadding.Bottom = 1
        Me.pnlBack.DockPadding.Left = 1
        Me.pnlBack.DockPadding.Right = 1
        Me.pnlBack.Location = New System.Drawing.Point(0, 0)
        Me.pnlBack.Name = "pnlBack"
        Me.pnlBack.Size = New System.Drawing.Size(432, 48)
        Me.pnlBack.TabIndex = 2
        '
        'pnlRemark
        '
        Me.pnlRemark.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRemark.Controls.Add(Me.txtRemark)
        Me.pnlRemark.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRemark.DockPadding.Left = 2
        Me.pnlRemark.DockPadding.Top = 2
        Me.pnlRemark.Location = New System.Drawing.Point(141, 0)
        Me.pnlRemark.Name = "pnlRemark"
        Me.pnlRemark.Size = New System.Drawing.Size(290, 47)
        Me.pnlRemark.TabIndex = 2
        '
        'pnlAuthorBack
        '
        Me.pnlAuthorBack.Controls.Add(Me.pnlAuthor)
        Me.pnlAuthorBack.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlAuthorBack.DockPadding.Right = 1
        Me.pnlAuthorBack.Location = New System.Drawing.Point(1, 0)
        Me.pnlAuthorBack.Name = "pnlAuthorBack"
        Me.pnlAuthorBack.Size = New System.Drawing.Size(140, 47)
        Me.pnlAuthorBack.TabIndex = 3
        '
        'ctlRemarkRow
        '
        Me.Controls.Add(Me.pnlBack)
        Me.Name = "ctlRemarkRow"
        Me.Size = New System.Drawing.Size(432, 48)
        Me.pnlAuthor.ResumeLayout(False)
        Me.pnlBack.ResumeLayout(False)
        Me.pnlRemark.ResumeLayout(False)
        Me.pnlAuthorBack.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
