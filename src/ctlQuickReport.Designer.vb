<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlQuickReport
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents cboReports As System.Windows.Forms.ComboBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents dgrReport As System.Windows.Forms.DataGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cboReports = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.dgrReport = New System.Windows.Forms.DataGrid
        Me.pnlTop.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgrReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.Panel1)
        Me.pnlTop.Controls.Add(Me.lblDescription)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.pnlTop.Size = New System.Drawing.Size(688, 48)
        Me.pnlTop.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboReports)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(488, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 43)
        Me.Panel1.TabIndex = 3
        '
        'cboReports
        '
        Me.cboReports.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboReports.DisplayMember = "Text"
        Me.cboReports.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReports.Location = New System.Drawing.Point(8, 16)
        Me.cboReports.Name = "cboReports"
        Me.cboReports.Size = New System.Drawing.Size(189, 21)
        Me.cboReports.TabIndex = 0
        Me.cboReports.ValueMember = "Value"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(8, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Select Quick Report:"
        '
        'lblDescription
        '
        Me.lblDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDescription.Location = New System.Drawing.Point(0, 5)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(688, 43)
        Me.lblDescription.TabIndex = 1
        '
        'dgrReport
        '
        Me.dgrReport.CaptionVisible = False
        Me.dgrReport.DataMember = ""
        Me.dgrReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgrReport.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgrReport.Location = New System.Drawing.Point(0, 48)
        Me.dgrReport.Name = "dgrReport"
        Me.dgrReport.ReadOnly = True
        Me.dgrReport.Size = New System.Drawing.Size(688, 272)
        Me.dgrReport.TabIndex = 1
        '
        'ctlQuickReport
        '
        Me.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.dgrReport)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "ctlQuickReport"
        Me.pnlTop.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgrReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
