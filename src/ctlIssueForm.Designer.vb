Partial Class ctlIssueForm
Inherits System.Windows.Forms.UserControl

'UserControl overrides dispose to clean up the component list.
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
  If disposing Then
    If Not (components Is Nothing) Then
      components.Dispose()
    End If
  End If
  MyBase.Dispose(disposing)
End Sub

Private components As System.ComponentModel.IContainer

Friend WithEvents grpTop As System.Windows.Forms.GroupBox
Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
Friend WithEvents grpRight As System.Windows.Forms.GroupBox
Friend WithEvents grpMid As System.Windows.Forms.GroupBox
Friend WithEvents pnlShortFields As System.Windows.Forms.Panel
Friend WithEvents grpBottom As System.Windows.Forms.GroupBox
Friend WithEvents Panel1 As System.Windows.Forms.Panel
Friend WithEvents Panel2 As System.Windows.Forms.Panel
Friend WithEvents pnlShortBottom As System.Windows.Forms.Panel
Friend WithEvents pnlFixedBy As System.Windows.Forms.Panel
Friend WithEvents pnlFixedInVers As System.Windows.Forms.Panel
Friend WithEvents lblSubmittedOn As System.Windows.Forms.Label
Friend WithEvents btnSaveDown As System.Windows.Forms.Button
Friend WithEvents btnSaveUp As System.Windows.Forms.Button
Friend WithEvents pic As System.Windows.Forms.PictureBox
Friend WithEvents lstHistory As System.Windows.Forms.ListView
Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
Friend WithEvents colTime As System.Windows.Forms.ColumnHeader
Friend WithEvents colUserName As System.Windows.Forms.ColumnHeader
Friend WithEvents colFieldName As System.Windows.Forms.ColumnHeader
Friend WithEvents colChange As System.Windows.Forms.ColumnHeader
Friend WithEvents tabInfo As System.Windows.Forms.TabControl
Friend WithEvents tabHistory As System.Windows.Forms.TabPage
Friend WithEvents Panel4 As System.Windows.Forms.Panel
Friend WithEvents RemarksBoard As SynoNix.ctlRemarks
Friend WithEvents tabRemarks As System.Windows.Forms.TabPage
Friend WithEvents pnlInfo As System.Windows.Forms.Panel
Friend WithEvents tabAttach As System.Windows.Forms.TabPage
Friend WithEvents pnlAttControl As System.Windows.Forms.Panel
Friend WithEvents btnAttAdd As System.Windows.Forms.Button
Friend WithEvents lstFiles As System.Windows.Forms.ListBox
Friend WithEvents btnAttDelete As System.Windows.Forms.Button
Friend WithEvents btnAttOpen As System.Windows.Forms.Button
Friend WithEvents grpGetNumber As System.Windows.Forms.GroupBox
Friend WithEvents lblNum As System.Windows.Forms.Label
Friend WithEvents btnShow As System.Windows.Forms.Button
Friend WithEvents txtNum As SynoNix.TweakedTextBox

'NOTE: The following procedure is required by the Windows Form Designer
'It can be modified using the Windows Form Designer.  
'Do not modify it using the code editor.
<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
  Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ctlIssueForm))
  Me.grpTop = New System.Windows.Forms.GroupBox
  Me.pnlShortFields = New System.Windows.Forms.Panel
  Me.grpMid = New System.Windows.Forms.GroupBox
  Me.grpRight = New System.Windows.Forms.GroupBox
  Me.grpLeft = New System.Windows.Forms.GroupBox
  Me.grpBottom = New System.Windows.Forms.GroupBox
  Me.pnlShortBottom = New System.Windows.Forms.Panel
  Me.pnlFixedBy = New System.Windows.Forms.Panel
  Me.pnlFixedInVers = New System.Windows.Forms.Panel
  Me.lblSubmittedOn = New System.Windows.Forms.Label
  Me.btnSaveDown = New System.Windows.Forms.Button
  Me.Panel1 = New System.Windows.Forms.Panel
  Me.pic = New System.Windows.Forms.PictureBox
  Me.Panel2 = New System.Windows.Forms.Panel
  Me.grpGetNumber = New System.Windows.Forms.GroupBox
  Me.lblNum = New System.Windows.Forms.Label
  Me.btnShow = New System.Windows.Forms.Button
  Me.txtNum = New SynoNix.TweakedTextBox
  Me.btnSaveUp = New System.Windows.Forms.Button
  Me.lstHistory = New System.Windows.Forms.ListView
  Me.colDate = New System.Windows.Forms.ColumnHeader
  Me.colTime = New System.Windows.Forms.ColumnHeader
  Me.colUserName = New System.Windows.Forms.ColumnHeader
  Me.colFieldName = New System.Windows.Forms.ColumnHeader
  Me.colChange = New System.Windows.Forms.ColumnHeader
  Me.tabInfo = New System.Windows.Forms.TabControl
  Me.tabHistory = New System.Windows.Forms.TabPage
  Me.pnlInfo = New System.Windows.Forms.Panel
  Me.tabRemarks = New System.Windows.Forms.TabPage
  Me.Panel4 = New System.Windows.Forms.Panel
  Me.RemarksBoard = New SynoNix.ctlRemarks
  Me.tabAttach = New System.Windows.Forms.TabPage
  Me.lstFiles = New System.Windows.Forms.ListBox
  Me.pnlAttControl = New System.Windows.Forms.Panel
  Me.btnAttDelete = New System.Windows.Forms.Button
  Me.btnAttAdd = New System.Windows.Forms.Button
  Me.btnAttOpen = New System.Windows.Forms.Button
  Me.pnlShortFields.SuspendLayout()
  Me.grpBottom.SuspendLayout()
  Me.pnlShortBottom.SuspendLayout()
  Me.Panel1.SuspendLayout()
  Me.Panel2.SuspendLayout()
  Me.grpGetNumber.SuspendLayout()
  Me.tabInfo.SuspendLayout()
  Me.tabHistory.SuspendLayout()
  Me.pnlInfo.SuspendLayout()
  Me.tabRemarks.SuspendLayout()
  Me.Panel4.SuspendLayout()
  Me.tabAttach.SuspendLayout()
  Me.pnlAttControl.SuspendLayout()
  Me.SuspendLayout()
  '
  'grpTop
  '
  Me.grpTop.Dock = System.Windows.Forms.DockStyle.Top
  Me.grpTop.FlatStyle = System.Windows.Forms.FlatStyle.System
  Me.grpTop.Location = New System.Drawing.Point(0, 30)
  Me.grpTop.Name = "grpTop"
  Me.grpTop.Size = New System.Drawing.Size(1688, 20)
  Me.grpTop.TabIndex = 0
  Me.grpTop.TabStop = False
  Me.grpTop.Visible = False
  '
  'pnlShortFields
  '
  Me.pnlShortFields.Controls.Add(Me.grpMid)
  Me.pnlShortFields.Controls.Add(Me.grpRight)
  Me.pnlShortFields.Controls.Add(Me.grpLeft)
  Me.pnlShortFields.Dock = System.Windows.Forms.DockStyle.Top
  Me.pnlShortFields.Location = New System.Drawing.Point(0, 50)
  Me.pnlShortFields.Name = "pnlShortFields"
  Me.pnlShortFields.Size = New System.Drawing.Size(1688, 20)
  Me.pnlShortFields.TabIndex = 1
  '
  'grpMid
  '
  Me.grpMid.Dock = System.Windows.Forms.DockStyle.Fill
  Me.grpMid.FlatStyle = System.Windows.Forms.FlatStyle.System
  Me.grpMid.Location = New System.Drawing.Point(200, 0)
  Me.grpMid.Name = "grpMid"
  Me.grpMid.Size = New System.Drawing.Size(1288, 20)
  Me.grpMid.TabIndex = 2
  Me.grpMid.TabStop = False
  Me.grpMid.Visible = False
  '
  'grpRight
  '
  Me.grpRight.Dock = System.Windows.Forms.DockStyle.Right
  Me.grpRight.FlatStyle = System.Windows.Forms.FlatStyle.System
  Me.grpRight.Location = New System.Drawing.Point(1488, 0)
  Me.grpRight.Name = "grpRight"
  Me.grpRight.Size = New System.Drawing.Size(200, 20)
  Me.grpRight.TabIndex = 1
  Me.grpRight.TabStop = False
  Me.grpRight.Visible = False
  '
  'grpLeft
  '
  Me.grpLeft.Dock = System.Windows.Forms.DockStyle.Left
  Me.grpLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
  Me.grpLeft.Location = New System.Drawing.Point(0, 0)
  Me.grpLeft.Name = "grpLeft"
  Me.grpLeft.Size = New System.Drawing.Size(200, 20)
  Me.grpLeft.TabIndex = 0
  Me.grpLeft.TabStop = False
  Me.grpLeft.Visible = False
  '
  'grpBottom
  '
  Me.grpBottom.Controls.Add(Me.pnlShortBottom)
  Me.grpBottom.Dock = System.Windows.Forms.DockStyle.Top
  Me.grpBottom.FlatStyle = System.Windows.Forms.FlatStyle.System
  Me.grpBottom.Location = New System.Drawing.Point(0, 70)
  Me.grpBottom.Name = "grpBottom"
  Me.grpBottom.Size = New System.Drawing.Size(1688, 60)
  Me.grpBottom.TabIndex = 2
  Me.grpBottom.TabStop = False
  Me.grpBottom.Visible = False
  '
  'pnlShortBottom
  '
  Me.pnlShortBottom.Controls.Add(Me.pnlFixedBy)
  Me.pnlShortBottom.Controls.Add(Me.pnlFixedInVers)
  Me.pnlShortBottom.Controls.Add(Me.lblSubmittedOn)
  Me.pnlShortBottom.Dock = System.Windows.Forms.DockStyle.Top
  Me.pnlShortBottom.Location = New System.Drawing.Point(3, 16)
  Me.pnlShortBottom.Name = "pnlShortBottom"
  Me.pnlShortBottom.Size = New System.Drawing.Size(1682, 30)
  Me.pnlShortBottom.TabIndex = 2
  '
  'pnlFixedBy
  '
  Me.pnlFixedBy.Dock = System.Windows.Forms.DockStyle.Fill
  Me.pnlFixedBy.Location = New System.Drawing.Point(200, 0)
  Me.pnlFixedBy.Name = "pnlFixedBy"
  Me.pnlFixedBy.Size = New System.Drawing.Size(1282, 30)
  Me.pnlFixedBy.TabIndex = 2
  '
  'pnlFixedInVers
  '
  Me.pnlFixedInVers.Dock = System.Windows.Forms.DockStyle.Right
  Me.pnlFixedInVers.Location = New System.Drawing.Point(1482, 0)
  Me.pnlFixedInVers.Name = "pnlFixedInVers"
  Me.pnlFixedInVers.Size = New System.Drawing.Size(200, 30)
  Me.pnlFixedInVers.TabIndex = 1
  '
  'lblSubmittedOn
  '
  Me.lblSubmittedOn.Dock = System.Windows.Forms.DockStyle.Left
  Me.lblSubmittedOn.Location = New System.Drawing.Point(0, 0)
  Me.lblSubmittedOn.Name = "lblSubmittedOn"
  Me.lblSubmittedOn.Size = New System.Drawing.Size(200, 30)
  Me.lblSubmittedOn.TabIndex = 0
  '
  'btnSaveDown
  '
  Me.btnSaveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.btnSaveDown.FlatStyle = System.Windows.Forms.FlatStyle.System
  Me.btnSaveDown.Location = New System.Drawing.Point(1583, 5)
  Me.btnSaveDown.Name = "btnSaveDown"
  Me.btnSaveDown.Size = New System.Drawing.Size(104, 24)
  Me.btnSaveDown.TabIndex = 3
  Me.btnSaveDown.Text = "Save Issue"
  Me.btnSaveDown.Visible = False
  '
  'Panel1
  '
  Me.Panel1.Controls.Add(Me.btnSaveDown)
  Me.Panel1.Controls.Add(Me.pic)
  Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
  Me.Panel1.Location = New System.Drawing.Point(0, 130)
  Me.Panel1.Name = "Panel1"
  Me.Panel1.Size = New System.Drawing.Size(1688, 30)
  Me.Panel1.TabIndex = 4
  '
  'pic
  '
  Me.pic.Image = CType(resources.GetObject("pic.Image"), System.Drawing.Image)
  Me.pic.Location = New System.Drawing.Point(16, 8)
  Me.pic.Name = "pic"
  Me.pic.Size = New System.Drawing.Size(32, 16)
  Me.pic.TabIndex = 6
  Me.pic.TabStop = False
  Me.pic.Visible = False
  '
  'Panel2
  '
  Me.Panel2.Controls.Add(Me.grpGetNumber)
  Me.Panel2.Controls.Add(Me.btnSaveUp)
  Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
  Me.Panel2.Location = New System.Drawing.Point(0, 0)
  Me.Panel2.Name = "Panel2"
  Me.Panel2.Size = New System.Drawing.Size(1688, 30)
  Me.Panel2.TabIndex = 5
  '
  'grpGetNumber
  '
  Me.grpGetNumber.Controls.Add(Me.lblNum)
  Me.grpGetNumber.Controls.Add(Me.btnShow)
  Me.grpGetNumber.Controls.Add(Me.txtNum)
  Me.grpGetNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
  Me.grpGetNumber.Location = New System.Drawing.Point(1, -4)
  Me.grpGetNumber.Name = "grpGetNumber"
  Me.grpGetNumber.Size = New System.Drawing.Size(271, 32)
  Me.grpGetNumber.TabIndex = 10
  Me.grpGetNumber.TabStop = False
  Me.grpGetNumber.Visible = False
  '
  'lblNum
  '
  Me.lblNum.Location = New System.Drawing.Point(6, 12)
  Me.lblNum.Name = "lblNum"
  Me.lblNum.Size = New System.Drawing.Size(48, 12)
  Me.lblNum.TabIndex = 1
  Me.lblNum.Text = "Issue #:"
  '
  'btnShow
  '
  Me.btnShow.FlatStyle = System.Windows.Forms.FlatStyle.System
  Me.btnShow.Location = New System.Drawing.Point(168, 7)
  Me.btnShow.Name = "btnShow"
  Me.btnShow.Size = New System.Drawing.Size(98, 24)
  Me.btnShow.TabIndex = 1
  Me.btnShow.Text = "Display"
  '
  'txtNum
  '
  Me.txtNum.Location = New System.Drawing.Point(56, 8)
  Me.txtNum.Name = "txtNum"
  Me.txtNum.Size = New System.Drawing.Size(104, 20)
  Me.txtNum.TabIndex = 11
  Me.txtNum.Text = ""
  '
  'btnSaveUp
  '
  Me.btnSaveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
  Me.btnSaveUp.FlatStyle = System.Windows.Forms.FlatStyle.System
  Me.btnSaveUp.Location = New System.Drawing.Point(1583, 5)
  Me.btnSaveUp.Name = "btnSaveUp"
  Me.btnSaveUp.Size = New System.Drawing.Size(104, 24)
  Me.btnSaveUp.TabIndex = 3
  Me.btnSaveUp.Text = "Save Issue"
  Me.btnSaveUp.Visible = False
  '
  'lstHistory
  '
  Me.lstHistory.AllowColumnReorder = True
  Me.lstHistory.BorderStyle = System.Windows.Forms.BorderStyle.None
  Me.lstHistory.CausesValidation = False
  Me.lstHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDate, Me.colTime, Me.colUserName, Me.colFieldName, Me.colChange})
  Me.lstHistory.Dock = System.Windows.Forms.DockStyle.Top
  Me.lstHistory.FullRowSelect = True
  Me.lstHistory.GridLines = True
  Me.lstHistory.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
  Me.lstHistory.Location = New System.Drawing.Point(3, 0)
  Me.lstHistory.MultiSelect = False
  Me.lstHistory.Name = "lstHistory"
  Me.lstHistory.Scrollable = False
  Me.lstHistory.Size = New System.Drawing.Size(1674, 24)
  Me.lstHistory.TabIndex = 6
  Me.lstHistory.View = System.Windows.Forms.View.Details
  '
  'colDate
  '
  Me.colDate.Text = "Date"
  Me.colDate.Width = 100
  '
  'colTime
  '
  Me.colTime.Text = "Time"
  Me.colTime.Width = 100
  '
  'colUserName
  '
  Me.colUserName.Text = "UserName"
  Me.colUserName.Width = 150
  '
  'colFieldName
  '
  Me.colFieldName.Text = "Field Name"
  Me.colFieldName.Width = 250
  '
  'colChange
  '
  Me.colChange.Text = "Change"
  Me.colChange.Width = 800
  '
  'tabInfo
  '
  Me.tabInfo.Controls.Add(Me.tabHistory)
  Me.tabInfo.Controls.Add(Me.tabRemarks)
  Me.tabInfo.Controls.Add(Me.tabAttach)
  Me.tabInfo.Dock = System.Windows.Forms.DockStyle.Top
  Me.tabInfo.ItemSize = New System.Drawing.Size(72, 20)
  Me.tabInfo.Location = New System.Drawing.Point(0, 160)
  Me.tabInfo.Name = "tabInfo"
  Me.tabInfo.Padding = New System.Drawing.Point(20, 4)
  Me.tabInfo.SelectedIndex = 0
  Me.tabInfo.Size = New System.Drawing.Size(1688, MIN_TABINFO_HEIGHT)
  Me.tabInfo.TabIndex = 7
  Me.tabInfo.Visible = False
  '
  'tabHistory
  '
  Me.tabHistory.Controls.Add(Me.pnlInfo)
  Me.tabHistory.Location = New System.Drawing.Point(4, 24)
  Me.tabHistory.Name = "tabHistory"
  Me.tabHistory.Size = New System.Drawing.Size(1680, 127)
  Me.tabHistory.TabIndex = 0
  Me.tabHistory.Text = "History"
  '
  'pnlInfo
  '
  Me.pnlInfo.Controls.Add(Me.lstHistory)
  Me.pnlInfo.Dock = System.Windows.Forms.DockStyle.Fill
  Me.pnlInfo.DockPadding.Left = 3
  Me.pnlInfo.DockPadding.Right = 3
  Me.pnlInfo.Location = New System.Drawing.Point(0, 0)
  Me.pnlInfo.Name = "pnlInfo"
  Me.pnlInfo.Size = New System.Drawing.Size(1680, 127)
  Me.pnlInfo.TabIndex = 7
  '
  'tabRemarks
  '
  Me.tabRemarks.Controls.Add(Me.Panel4)
  Me.tabRemarks.Location = New System.Drawing.Point(4, 24)
  Me.tabRemarks.Name = "tabRemarks"
  Me.tabRemarks.Size = New System.Drawing.Size(1176, 127)
  Me.tabRemarks.TabIndex = 1
  Me.tabRemarks.Text = "Remarks"
  '
  'Panel4
  '
  Me.Panel4.Controls.Add(Me.RemarksBoard)
  Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
  Me.Panel4.DockPadding.All = 2
  Me.Panel4.Location = New System.Drawing.Point(0, 0)
  Me.Panel4.Name = "Panel4"
  Me.Panel4.Size = New System.Drawing.Size(1176, 127)
  Me.Panel4.TabIndex = 0
  '
  'RemarksBoard
  '
  Me.RemarksBoard.Dock = System.Windows.Forms.DockStyle.Top
  Me.RemarksBoard.Location = New System.Drawing.Point(2, 2)
  Me.RemarksBoard.Name = "RemarksBoard"
  Me.RemarksBoard.Size = New System.Drawing.Size(1172, 32)
  Me.RemarksBoard.TabIndex = 0
  '
  'tabAttach
  '
  Me.tabAttach.Controls.Add(Me.lstFiles)
  Me.tabAttach.Controls.Add(Me.pnlAttControl)
  Me.tabAttach.DockPadding.Bottom = 5
  Me.tabAttach.DockPadding.Left = 5
  Me.tabAttach.DockPadding.Right = 5
  Me.tabAttach.DockPadding.Top = 10
  Me.tabAttach.Location = New System.Drawing.Point(4, 24)
  Me.tabAttach.Name = "tabAttach"
  Me.tabAttach.Size = New System.Drawing.Size(1176, 127)
  Me.tabAttach.TabIndex = 2
  Me.tabAttach.Text = "Attachments (0)"
  '
  'lstFiles
  '
  Me.lstFiles.DisplayMember = "Text"
  Me.lstFiles.Dock = System.Windows.Forms.DockStyle.Top
  Me.lstFiles.Location = New System.Drawing.Point(5, 10)
  Me.lstFiles.Name = "lstFiles"
  Me.lstFiles.Size = New System.Drawing.Size(1046, 108)
  Me.lstFiles.TabIndex = 2
  Me.lstFiles.ValueMember = "Value"
  '
  'pnlAttControl
  '
  Me.pnlAttControl.Controls.Add(Me.btnAttDelete)
  Me.pnlAttControl.Controls.Add(Me.btnAttAdd)
  Me.pnlAttControl.Controls.Add(Me.btnAttOpen)
  Me.pnlAttControl.Dock = System.Windows.Forms.DockStyle.Right
  Me.pnlAttControl.DockPadding.All = 5
  Me.pnlAttControl.Location = New System.Drawing.Point(1051, 10)
  Me.pnlAttControl.Name = "pnlAttControl"
  Me.pnlAttControl.Size = New System.Drawing.Size(120, 112)
  Me.pnlAttControl.TabIndex = 1
  '
  'btnAttDelete
  '
  Me.btnAttDelete.Location = New System.Drawing.Point(8, 64)
  Me.btnAttDelete.Name = "btnAttDelete"
  Me.btnAttDelete.Size = New System.Drawing.Size(112, 24)
  Me.btnAttDelete.TabIndex = 2
  Me.btnAttDelete.Text = "Delete"
  '
  'btnAttAdd
  '
  Me.btnAttAdd.Location = New System.Drawing.Point(8, 32)
  Me.btnAttAdd.Name = "btnAttAdd"
  Me.btnAttAdd.Size = New System.Drawing.Size(112, 24)
  Me.btnAttAdd.TabIndex = 1
  Me.btnAttAdd.Text = "Add"
  '
  'btnAttOpen
  '
  Me.btnAttOpen.Location = New System.Drawing.Point(8, 0)
  Me.btnAttOpen.Name = "btnAttOpen"
  Me.btnAttOpen.Size = New System.Drawing.Size(112, 24)
  Me.btnAttOpen.TabIndex = 9
  Me.btnAttOpen.Text = "Open"
  '
  'ctlIssueForm
  '
  Me.Dock = System.Windows.Forms.DockStyle.Fill
  Me.AutoScroll = True
  Me.Controls.Add(Me.tabInfo)
  Me.Controls.Add(Me.Panel1)
  Me.Controls.Add(Me.grpBottom)
  Me.Controls.Add(Me.pnlShortFields)
  Me.Controls.Add(Me.grpTop)
  Me.Controls.Add(Me.Panel2)
  Me.Name = "ctlIssueForm"
  Me.pnlShortFields.ResumeLayout(False)
  Me.grpBottom.ResumeLayout(False)
  Me.pnlShortBottom.ResumeLayout(False)
  Me.Panel1.ResumeLayout(False)
  Me.Panel2.ResumeLayout(False)
  Me.grpGetNumber.ResumeLayout(False)
  Me.tabInfo.ResumeLayout(False)
  Me.tabHistory.ResumeLayout(False)
  Me.pnlInfo.ResumeLayout(False)
  Me.tabRemarks.ResumeLayout(False)
  Me.Panel4.ResumeLayout(False)
  Me.tabAttach.ResumeLayout(False)
  Me.pnlAttControl.ResumeLayout(False)
  Me.ResumeLayout(False)

End Sub
End Class
