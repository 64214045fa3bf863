<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlPics
    Inherits System.ComponentModel.Component

    'Component overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    Friend WithEvents picViewIssue As System.Windows.Forms.PictureBox
    Friend WithEvents picIssueReport As System.Windows.Forms.PictureBox
    Friend WithEvents picNewIssue As System.Windows.Forms.PictureBox
    Friend WithEvents picNewIssueMask As System.Windows.Forms.PictureBox
    Friend WithEvents picWelcomeMask As System.Windows.Forms.PictureBox
    Friend WithEvents picViewIssueMask As System.Windows.Forms.PictureBox
    Friend WithEvents picIssueReportMask As System.Windows.Forms.PictureBox
    Friend WithEvents picWelcome As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlPics))
        Me.picViewIssue = New System.Windows.Forms.PictureBox
        Me.picNewIssue = New System.Windows.Forms.PictureBox
        Me.picIssueReport = New System.Windows.Forms.PictureBox
        Me.picWelcome = New System.Windows.Forms.PictureBox
        Me.picNewIssueMask = New System.Windows.Forms.PictureBox
        Me.picWelcomeMask = New System.Windows.Forms.PictureBox
        Me.picViewIssueMask = New System.Windows.Forms.PictureBox
        Me.picIssueReportMask = New System.Windows.Forms.PictureBox
        CType(Me.picViewIssue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNewIssue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIssueReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWelcome, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNewIssueMask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWelcomeMask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picViewIssueMask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIssueReportMask, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'picViewIssue
        '
        Me.picViewIssue.Image = CType(resources.GetObject("picViewIssue.Image"), System.Drawing.Image)
        Me.picViewIssue.Location = New System.Drawing.Point(253, 54)
        Me.picViewIssue.Name = "picViewIssue"
        Me.picViewIssue.Size = New System.Drawing.Size(100, 50)
        Me.picViewIssue.TabIndex = 0
        Me.picViewIssue.TabStop = False
        '
        'picNewIssue
        '
        Me.picNewIssue.Image = CType(resources.GetObject("picNewIssue.Image"), System.Drawing.Image)
        Me.picNewIssue.Location = New System.Drawing.Point(17, 17)
        Me.picNewIssue.Name = "picNewIssue"
        Me.picNewIssue.Size = New System.Drawing.Size(100, 50)
        Me.picNewIssue.TabIndex = 0
        Me.picNewIssue.TabStop = False
        '
        'picIssueReport
        '
        Me.picIssueReport.BackColor = System.Drawing.Color.Magenta
        Me.picIssueReport.Image = CType(resources.GetObject("picIssueReport.Image"), System.Drawing.Image)
        Me.picIssueReport.Location = New System.Drawing.Point(17, 54)
        Me.picIssueReport.Name = "picIssueReport"
        Me.picIssueReport.Size = New System.Drawing.Size(100, 50)
        Me.picIssueReport.TabIndex = 0
        Me.picIssueReport.TabStop = False
        '
        'picWelcome
        '
        Me.picWelcome.BackColor = System.Drawing.Color.Transparent
        Me.picWelcome.Image = CType(resources.GetObject("picWelcome.Image"), System.Drawing.Image)
        Me.picWelcome.Location = New System.Drawing.Point(142, 54)
        Me.picWelcome.Name = "picWelcome"
        Me.picWelcome.Size = New System.Drawing.Size(100, 50)
        Me.picWelcome.TabIndex = 0
        Me.picWelcome.TabStop = False
        '
        'picNewIssueMask
        '
        Me.picNewIssueMask.Image = CType(resources.GetObject("picNewIssueMask.Image"), System.Drawing.Image)
        Me.picNewIssueMask.Location = New System.Drawing.Point(0, 0)
        Me.picNewIssueMask.Name = "picNewIssueMask"
        Me.picNewIssueMask.Size = New System.Drawing.Size(100, 50)
        Me.picNewIssueMask.TabIndex = 0
        Me.picNewIssueMask.TabStop = False
        '
        'picWelcomeMask
        '
        Me.picWelcomeMask.Image = CType(resources.GetObject("picWelcomeMask.Image"), System.Drawing.Image)
        Me.picWelcomeMask.Location = New System.Drawing.Point(0, 0)
        Me.picWelcomeMask.Name = "picWelcomeMask"
        Me.picWelcomeMask.Size = New System.Drawing.Size(100, 50)
        Me.picWelcomeMask.TabIndex = 0
        Me.picWelcomeMask.TabStop = False
        '
        'picViewIssueMask
        '
        Me.picViewIssueMask.Image = CType(resources.GetObject("picViewIssueMask.Image"), System.Drawing.Image)
        Me.picViewIssueMask.Location = New System.Drawing.Point(0, 0)
        Me.picViewIssueMask.Name = "picViewIssueMask"
        Me.picViewIssueMask.Size = New System.Drawing.Size(100, 50)
        Me.picViewIssueMask.TabIndex = 0
        Me.picViewIssueMask.TabStop = False
        '
        'picIssueReportMask
        '
        Me.picIssueReportMask.Image = CType(resources.GetObject("picIssueReportMask.Image"), System.Drawing.Image)
        Me.picIssueReportMask.Location = New System.Drawing.Point(0, 0)
        Me.picIssueReportMask.Name = "picIssueReportMask"
        Me.picIssueReportMask.Size = New System.Drawing.Size(100, 50)
        Me.picIssueReportMask.TabIndex = 0
        Me.picIssueReportMask.TabStop = False
        CType(Me.picViewIssue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNewIssue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIssueReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWelcome, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNewIssueMask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWelcomeMask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picViewIssueMask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIssueReportMask, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
