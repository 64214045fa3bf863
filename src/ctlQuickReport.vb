' Shows server-side reports in a grid inside a tool window. ShowList loads the report list into
' the combo box, and choosing an entry runs that report. ShowWelcomeReport runs a report by its
' ID. Both paths rebuild the column styles with DesignGrid, bind the returned table, then call the
' resize handler so the columns fill the grid. Double-clicking a row opens that issue in a new
' tool window through the shared service and connection objects.
Imports EnvDTE
Imports EnvDTE80
Imports Microsoft.VisualStudio.CommandBars
Imports System

Public Class ctlQuickReport
    Inherits System.Windows.Forms.UserControl

    Public BTService As SynoNix.Calsatia.BugTrackingWse
    Public Win As Window
    Public cnObj As Connect
    Dim CurRow As Integer = -1
    ''' <summary>
    ''' Kept in the same order as the combo items, so cboReports.SelectedIndex indexes straight into
    ''' this array.
    ''' </summary>
    Dim RepList() As SynoNix.Calsatia.QuickReport
    ''' <summary>
    ''' Total column width the grid last sized its columns for. The resize handler spreads the
    ''' difference between this and the new width across the columns.
    ''' </summary>
    Dim curGridWidth As Integer = 0
    ''' <summary>
    ''' Stays False until the first report is designed, so resize events before then do nothing.
    ''' </summary>
    Dim ColsAdded As Boolean = False
    Dim _dateFormat As String = ""

    Public _applicationObject As DTE2
    Public _addInInstance As AddIn

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByVal appObj As DTE2, ByVal addIn As AddIn)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _applicationObject = appObj
        _addInInstance = addIn
    End Sub

    Sub ShowList()
        Dim li As ListItem
        ' Items are added in array order, which is what lets the selection handler use
        ' SelectedIndex as an index into RepList.
        RepList = BTService.GetQuickReportsList()
        For Each QRep As SynoNix.Calsatia.QuickReport In RepList
            li = New ListItem(QRep.Name, QRep.ID.ToString)
            cboReports.Items.Add(li)
        Next

    End Sub

    Public Sub ShowWelcomeReport(ByVal RepID As String)

        Try
            Cursor.Current = Cursors.WaitCursor
            Dim Desc As String = ""

            ' Desc is passed ByRef and is filled in by the service call. Only the first table of
            ' the returned DataSet is shown.
            Dim dt As DataTable = BTService.ExecuteWelcomeReport(RepID, Desc).Tables(0)
            Me.DesignGrid(dt)
            Me.lblDescription.Text = Desc
            dgrReport.DataSource = dt
            dgrReport.CurrentCell = Nothing
            ' Runs the resize logic by hand so the new columns grow or shrink to the grid's
            ' current width without waiting for a real resize.
            Me.dgrReport_Resize(Nothing, Nothing)
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
        End Try
    End Sub

    Private Sub cboReports_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReports.SelectedIndexChanged
        Try
            Cursor.Current = Cursors.WaitCursor
            Me.lblDescription.Text = RepList(cboReports.SelectedIndex).Description
            Dim dt As DataTable = BTService.ExecuteQuickReport(RepList(cboReports.SelectedIndex).ID).Tables(0)
            Me.DesignGrid(dt)
            dgrReport.DataSource = dt
            dgrReport.CurrentCell = Nothing
            Me.dgrReport_Resize(Nothing, Nothing)
            Cursor.Current = Cursors.Default
            ' The tool window caption follows the chosen report's name.
            Win.Caption = RepList(cboReports.SelectedIndex).Name
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
        End Try

    End Sub

    Private Sub dgrReport_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgrReport.DoubleClick
        Dim issueNum As Integer
        Dim FoundIssue As SynoNix.Calsatia.BugTrackingIssue
        Dim IssueFrm As ctlIssueForm

        Try
            ' Takes the issue number from the first column of the current row, so this only works
            ' for reports whose first column holds the issue number.
            issueNum = dgrReport.Item(dgrReport.CurrentRowIndex, 0)
            FoundIssue = BTService.GetIssueByNum(issueNum)
            IssueFrm = New ctlIssueForm()
            Dim wnd As Window = Utils.CreateToolWindow(cnObj, IssueFrm, "Issue #" & FoundIssue.IssueNumber, _applicationObject, _addInInstance, BTService, "SynoNix.ctlIssueForm")
            With IssueFrm
                .BTService = Me.BTService
                .Win = wnd
                .DateFormat = cnObj.DateFormat
                .Dock = DockStyle.Fill
                .ShowIssue(FoundIssue)
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
        End Try
    End Sub

    Private Sub dgrReport_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgrReport.MouseUp
        Dim CurPos As New Point(e.X, e.Y)
        Dim HTI As DataGrid.HitTestInfo = dgrReport.HitTest(CurPos)
        If HTI.Type = DataGrid.HitTestType.Cell Then
            ' Moves the current cell and selection to the clicked row, so a following double-click
            ' reads the row under the pointer.
            dgrReport.CurrentCell = New DataGridCell(HTI.Row, HTI.Column)
            dgrReport.Select(HTI.Row)
        End If
    End Sub

    Private Sub DesignGrid(ByVal tbl As DataTable)

        ' Old styles are cleared because the resize handler only adjusts TableStyles(0).
        dgrReport.TableStyles.Clear()
        Dim tblColStyle As New DataGridTableStyle
        ' The style applies only to the table whose name matches this mapping.
        tblColStyle.MappingName = tbl.TableName
        Dim dc As DataColumn
        Dim cs As DataGridTextBoxColumn
        For Each dc In tbl.Columns
            cs = New DataGridTextBoxColumn()
            cs.HeaderText = dc.ColumnName
            cs.MappingName = dc.ColumnName
            tblColStyle.GridColumnStyles.Add(cs)
        Next

        dgrReport.TableStyles.Add(tblColStyle)
        ColsAdded = True


        ' Example: 4 columns with PreferredColumnWidth 75 gives 75*4+40 = 340.
        curGridWidth = dgrReport.PreferredColumnWidth * tbl.Columns.Count + 40
    End Sub

    Private Sub dgrReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrReport.Resize
        If Not ColsAdded Then Exit Sub
        Dim DiffSize As Integer = dgrReport.Width - curGridWidth
        Dim NCols As Integer = CType(dgrReport.DataSource, DataTable).Columns.Count
        ' Example: with width 500 and curGridWidth 340, DiffSize is 160, so each of 4 columns
        ' grows by 40. A smaller grid gives a negative value and shrinks them.
        Dim newWidth As Integer = DiffSize / NCols
        For i As Integer = 0 To NCols - 1
            Dim gc As DataGridColumnStyle = dgrReport.TableStyles(0).GridColumnStyles(i)
            gc.Width = gc.Width + newWidth
        Next
        ' Records the new width so the next resize only spreads the change from this size.
        curGridWidth = dgrReport.Width
    End Sub
End Class
