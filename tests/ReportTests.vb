Imports System.Data

''' <summary>
''' The Service fixture starts one service process on port 8091 for this class and points the
''' web-service settings at it, and both tests log in against it.
''' </summary>
Public Class ReportTests
    Implements IClassFixture(Of Service)

    <Fact>
    Public Sub QuickReportListsReportsShowsRowsAndOpensAnIssueWithDatesInTheAccountsFormat()
        ' Each Session deletes the settings file and shows a new host, so the tests share no login
        ' or window state.
        Using s As New Session
            s.Login()
            s.Toolbar("Quick Report")
            ' Window takes the last tab with this caption and requires exactly one control of the
            ' type on it.
            Dim rep As ctlQuickReport = s.Window(Of ctlQuickReport)("Quick Report")
            ' Mono's grid throws on leaving before it has data; View Issue still opens with its number box.
            rep.dgrReport.Focus()
            s.Toolbar("View Issue")
            ' Ui records the text of every message box, so an empty list means opening View Issue
            ' showed none.
            Assert.Empty(s.Ui.Messages)
            Assert.Equal("View Issue", s.Host.ToolWindowTabs.SelectedTab.Text)
            Assert.True(s.Window(Of ctlIssueForm)("View Issue").grpGetNumber.Visible)
            Assert.Equal({"Open issues", "My issues", "High priority", "All issues"}, rep.cboReports.Items.Cast(Of ListItem).Select(Function(i) i.Text))
            ' Index 3 is All issues in the list checked above; choosing it fills the grid and
            ' renames the tab.
            rep.cboReports.SelectedIndex = 3
            Assert.Equal({1, 2, 3}, CType(rep.dgrReport.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r(0)))
            Assert.Equal("All issues", rep.Parent.Text)
            rep.dgrReport.CurrentRowIndex = 0
            ' Raise calls the grid's protected OnDoubleClick by reflection, and the pump then lets
            ' the tab for the current row, issue 1, open.
            Ui.Raise(rep.dgrReport, "DoubleClick")
            Ui.Pump()
            Assert.Empty(s.Ui.Messages)
            ' Only the date part is compared, so the picker's time of day does not matter.
            Assert.Equal(New Date(2025, 6, 30), Ui.Find(Of DateTimePicker)(s.Window(Of ctlIssueForm)("Issue #1"), "due_date").Value.Date)
        End Using
    End Sub

    <Fact>
    Public Sub WelcomeReportsCountIssuesAndOpenOneAsAReportWithItsDescription()
        Using s As New Session
            s.Login()
            s.Toolbar("Welcome Reports")
            Dim w As ctlWelcomeReports = s.Window(Of ctlWelcomeReports)("Welcome Reports")
            Assert.Equal({"Issues by status", "Issues by assigned to"}, {w.grpLeft.Text, w.grpRight.Text})
            ' Each item shows the count as its text and the name in its first subitem.
            Assert.Equal({"1 Open", "1 In progress", "1 Fixed"}, w.lstRepLeft.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text))
            Assert.Equal({"2 alice", "1 carol"}, w.lstRepRight.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text))
            w.lstRepLeft.Items(0).Selected = True
            w.btnShowRepLeft.PerformClick()
            Ui.Pump()
            Dim rep As ctlQuickReport = s.Window(Of ctlQuickReport)("Issue Report")
            Assert.Equal("Issues whose status is Open", rep.lblDescription.Text)
            Assert.Equal({1}, CType(rep.dgrReport.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        End Using
    End Sub
End Class
