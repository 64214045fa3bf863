Partial Public Class ctlWelcomeReports
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstRepLeft = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.colFldName = New System.Windows.Forms.ColumnHeader
        Me.grpLeft = New System.Windows.Forms.GroupBox
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnShowRepLeft = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lstRepRight = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnShowRepRight = New System.Windows.Forms.Button
        Me.grpRight = New System.Windows.Forms.GroupBox
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.grpLeft.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.grpRight.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstRepLeft
        '
        Me.lstRepLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstRepLeft.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.colFldName})
        Me.lstRepLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstRepLeft.FullRowSelect = True
        Me.lstRepLeft.GridLines = True
        Me.lstRepLeft.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstRepLeft.HideSelection = False
        Me.lstRepLeft.Location = New System.Drawing.Point(10, 10)
        Me.lstRepLeft.MultiSelect = False
        Me.lstRepLeft.Name = "lstRepLeft"
        Me.lstRepLeft.Size = New System.Drawing.Size(142, 423)
        Me.lstRepLeft.TabIndex = 1
        Me.lstRepLeft.UseCompatibleStateImageBehavior = False
        Me.lstRepLeft.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "No.of issues"
        Me.ColumnHeader1.Width = 70
        '
        'colFldName
        '
        Me.colFldName.Text = ""
        Me.colFldName.Width = 200
        '
        'grpLeft
        '
        Me.grpLeft.Controls.Add(Me.pnlLeft)
        Me.grpLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLeft.Location = New System.Drawing.Point(0, 0)
        Me.grpLeft.Name = "grpLeft"
        Me.grpLeft.Size = New System.Drawing.Size(168, 502)
        Me.grpLeft.TabIndex = 1
        Me.grpLeft.TabStop = False
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.lstRepLeft)
        Me.pnlLeft.Controls.Add(Me.Panel1)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLeft.Location = New System.Drawing.Point(3, 16)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlLeft.Size = New System.Drawing.Size(162, 483)
        Me.pnlLeft.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnShowRepLeft)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 433)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 7, 0, 7)
        Me.Panel1.Size = New System.Drawing.Size(142, 40)
        Me.Panel1.TabIndex = 2
        '
        'btnShowRepLeft
        '
        Me.btnShowRepLeft.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowRepLeft.Enabled = False
        Me.btnShowRepLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShowRepLeft.Location = New System.Drawing.Point(38, 7)
        Me.btnShowRepLeft.Name = "btnShowRepLeft"
        Me.btnShowRepLeft.Size = New System.Drawing.Size(104, 26)
        Me.btnShowRepLeft.TabIndex = 4
        Me.btnShowRepLeft.Text = "Show Report"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lstRepRight)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel2.Size = New System.Drawing.Size(436, 483)
        Me.Panel2.TabIndex = 0
        '
        'lstRepRight
        '
        Me.lstRepRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstRepRight.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lstRepRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstRepRight.FullRowSelect = True
        Me.lstRepRight.GridLines = True
        Me.lstRepRight.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstRepRight.HideSelection = False
        Me.lstRepRight.Location = New System.Drawing.Point(10, 10)
        Me.lstRepRight.MultiSelect = False
        Me.lstRepRight.Name = "lstRepRight"
        Me.lstRepRight.Size = New System.Drawing.Size(416, 423)
        Me.lstRepRight.TabIndex = 1
        Me.lstRepRight.UseCompatibleStateImageBehavior = False
        Me.lstRepRight.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "No.of issues"
        Me.ColumnHeader2.Width = 70
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = ""
        Me.ColumnHeader3.Width = 200
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnShowRepRight)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(10, 433)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(0, 7, 0, 7)
        Me.Panel3.Size = New System.Drawing.Size(416, 40)
        Me.Panel3.TabIndex = 2
        '
        'btnShowRepRight
        '
        Me.btnShowRepRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowRepRight.Enabled = False
        Me.btnShowRepRight.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShowRepRight.Location = New System.Drawing.Point(312, 7)
        Me.btnShowRepRight.Name = "btnShowRepRight"
        Me.btnShowRepRight.Size = New System.Drawing.Size(104, 26)
        Me.btnShowRepRight.TabIndex = 4
        Me.btnShowRepRight.Text = "Show Report"
        '
        'grpRight
        '
        Me.grpRight.Controls.Add(Me.Panel2)
        Me.grpRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpRight.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpRight.Location = New System.Drawing.Point(168, 0)
        Me.grpRight.Name = "grpRight"
        Me.grpRight.Size = New System.Drawing.Size(442, 502)
        Me.grpRight.TabIndex = 2
        Me.grpRight.TabStop = False
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.grpRight)
        Me.pnlMain.Controls.Add(Me.grpLeft)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(30, 30)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(610, 502)
        Me.pnlMain.TabIndex = 3
        '
        'ctlWelcomeReports
        '
        Me.Controls.Add(Me.pnlMain)
        Me.MinimumSize = New System.Drawing.Size(1, 1)
        Me.Name = "ctlWelcomeReports"
        Me.Padding = New System.Windows.Forms.Padding(30)
        Me.Size = New System.Drawing.Size(670, 562)
        Me.grpLeft.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.grpRight.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFldName As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstRepLeft As System.Windows.Forms.ListView
    Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnShowRepLeft As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnShowRepRight As System.Windows.Forms.Button
    Friend WithEvents lstRepRight As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpRight As System.Windows.Forms.GroupBox
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
End Class
