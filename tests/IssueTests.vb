''' <summary>
''' Each test drives the add-in inside the host window through a Session. It logs in, opens issue
''' windows from the menu, the toolbar or the Task List's context menu, and then fills and clicks
''' their controls by name. It then checks the messages gathered in s.Ui.Messages and what the
''' controls show. The Service fixture is shared by every test of the class. The issue numbers,
''' titles and user names in the assertions are the data these tests expect that service to hold.
''' </summary>
Public Class IssueTests
    Implements IClassFixture(Of Service)

    <Fact>
    Public Sub NewIssueIsBuiltFromTheFieldsNamesAMissingRequiredOneAndSavesWithANumber()
        Using s As New Session
            s.Login()
            s.Menu("New Issue")
            s.Toolbar("New Issue")
            ' The menu and then the toolbar each ran New Issue, so two tabs prove that every run
            ' opens a new window rather than bringing the first one back.
            Assert.Equal(2, s.Host.ToolWindowTabs.TabPages.Cast(Of TabPage).Count(Function(p) p.Text = "New Issue"))
            Dim form As ctlIssueForm = s.Window(Of ctlIssueForm)("New Issue")
            Assert.Equal({"TextBox", "TextBox", "ComboBox", "DateTimePicker", "ListBox", "CheckBox"},
                         {"title", "description", "status", "due_date", "platforms", "blocker"}.Select(Function(n) Ui.Find(Of Control)(form, n).GetType().Name))
            Ui.Click(form, "btnSaveUp")
            ' The first save is refused for the empty title, and the message names that field; the
            ' title and the status are then set, so the second save goes through.
            Assert.Equal("Title must be filled", s.Ui.Messages.Last())
            Ui.Fill(form, "title", "Export loses the last row")
            Ui.Find(Of ComboBox)(form, "status").SelectedItem = "Open"
            Ui.Click(form, "btnSaveDown")
            Assert.Equal("Issue #4 was successfully saved", s.Ui.Messages.Last())
            ' The tab caption takes the number the saved issue was given, so it changes from "New
            ' Issue" to "Issue #4".
            Assert.Equal("Issue #4", form.Parent.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NewIssueFromTheTaskListIsFilledFromEachSelectedTask()
        Using s As New Session
            s.Login()
            ' Rows 0 and 2 are selected and row 1 is skipped, so exactly two forms must appear, in
            ' the order of the selected rows.
            s.Host.TaskListView.Items(0).Selected = True
            s.Host.TaskListView.Items(2).Selected = True
            s.Host.FindItem("Task List", "New Issue").PerformClick()
            Ui.Pump()
            Dim forms() As ctlIssueForm = s.Host.ToolWindowTabs.TabPages.Cast(Of TabPage).Where(Function(p) p.Text = "New Issue").Select(Function(p) p.Controls.OfType(Of ctlIssueForm).Single()).ToArray()
            Assert.Equal({"Order totals ignore the discount on the last line", "Invoice date printed in the wrong format"}, forms.Select(Function(f) Ui.Find(Of TextBox)(f, "title").Text))
            ' The description is built from the task's file and line fields, joined by a CrLf.
            Assert.Equal("File: /home/dev/shop/OrderTotals.vb" & vbCrLf & "Line: 42", Ui.Find(Of TextBox)(forms(0), "description").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ViewIssueRefusesBadNumbersAndShowsChangesInTheHistoryAndRemarks()
        Using s As New Session
            s.Login()
            s.Toolbar("View Issue")
            Dim form As ctlIssueForm = s.Window(Of ctlIssueForm)("View Issue")
            ' "abc" is not a number; "999" parses but names no issue; "99999999999" is beyond
            ' Integer's 2,147,483,647, so the overflow exception's own text is shown; "2" loads.
            ' That is four inputs and three messages, because the good one shows none.
            For Each num As String In {"abc", "999", "99999999999", "2"}
                Ui.Fill(form, "txtNum", num)
                Ui.PressEnter(form.txtNum)
            Next
            Assert.Equal({"Please type a valid issue number", "Issue number 999 was not found", "Arithmetic operation resulted in an overflow."}, s.Ui.Messages)
            Assert.Equal("Issue #2", form.Parent.Text)
            Assert.Equal("Toolbar icons blurred on large fonts", Ui.Find(Of TextBox)(form, "title").Text)

            Ui.Find(Of ComboBox)(form, "priority").SelectedItem = "High"
            Ui.Click(form, "btnSaveUp")
            Dim row As ListViewItem = form.lstHistory.Items.Cast(Of ListViewItem).Single()
            ' Changing priority from Normal to High gives a single history row, whose sub-items 2
            ' to 4 hold the user, the field and the old and new values.
            Assert.Equal({"alice", "Priority", "'Normal' -> 'High'"}, {row.SubItems(2).Text, row.SubItems(3).Text, row.SubItems(4).Text})

            Ui.Fill(form, "remarks", "Seen on two machines")
            Ui.Click(form, "btnSaveUp")
            Assert.Equal("Remarks (1)", form.tabRemarks.Text)
            Assert.Contains(form.tabRemarks, form.tabInfo.TabPages.Cast(Of TabPage))
            Dim first As ctlRemarkRow = form.RemarksBoard.Controls.OfType(Of ctlRemarkRow).Single()
            Assert.Equal("Seen on two machines", first.Remark)
            ' Once a remark is saved, the count appears in the tab's caption and the remarks box
            ' is emptied for the next one.
            Assert.Equal("", Ui.Find(Of TextBox)(form, "remarks").Text)

            Ui.Fill(form, "remarks", "Fixed by the new icons")
            Ui.Click(form, "btnSaveUp")
            Assert.Equal("Remarks (2)", form.tabRemarks.Text)
            ' The second save rebuilds the board, so the row control made for the first remark is
            ' disposed rather than kept.
            Assert.True(first.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub EnterInAMultilineBoxAddsOneLineBreakAndIsRaisedOnce()
        Dim box As New TweakedTextBox With {.Multiline = True, .Text = "ab"}
        box.SelectionStart = 1
        Dim pressed As Integer = 0
        AddHandler box.EnterPressed, Sub() pressed += 1
        Assert.True(Ui.PressEnter(box))
        ' With the caret at 1 in "ab", one CrLf is inserted at the caret; EnterPressed must fire
        ' once, not once per key message.
        Assert.Equal("a" & vbCrLf & "b", box.Text)
        Assert.Equal(1, pressed)
    End Sub

    <Fact>
    Public Sub AReadOnlyUserCannotSave()
        Using s As New Session
            s.Login("bob")
            Dim form As ctlIssueForm = s.ViewIssue("1")
            ' bob's login is expected to be read-only, so neither save button may be enabled.
            Assert.False(form.btnSaveUp.Enabled Or form.btnSaveDown.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AttachmentsRefuseExecutablesAndLargeFilesAndOnlyWhoAddedOneDeletesIt()
        Dim dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "attachments")).FullName
        IO.File.WriteAllText(IO.Path.Combine(dir, "run.exe"), "MZ")
        ' New Byte(1048576) has upper bound 1048576, so the file holds 1,048,577 bytes, one more
        ' than 1 MiB.
        IO.File.WriteAllBytes(IO.Path.Combine(dir, "big.txt"), New Byte(1048576) {})
        IO.File.WriteAllText(IO.Path.Combine(dir, "notes.txt"), "release notes")
        Using s As New Session
            s.Login()
            Dim form As ctlIssueForm = s.ViewIssue("1")
            form.tabInfo.SelectedTab = form.tabAttach
            For Each name As String In {"run.exe", "big.txt", "notes.txt"}
                s.Ui.Answer(Sub(f)
                                ' The handler answers the file dialog the add-in opens: it types
                                ' the path into its editable combo box and presses Open.
                                f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = IO.Path.Combine(dir, name)
                                f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                            End Sub)
                form.btnAttAdd.PerformClick()
            Next
            Assert.Equal({"Executable files are not allowed", "File size exceeds the limit"}, s.Ui.Messages)
            Dim file As ListItem = form.lstFiles.Items.Cast(Of ListItem).Single()
            Assert.Equal("notes.txt", file.Text)
            ' The list item's Value is a URL, and downloading it must give back the file's
            ' content.
            Assert.Equal("release notes", New Net.WebClient().DownloadString(file.Value))
        End Using
        Using s As New Session
            s.Login("carol")
            Dim form As ctlIssueForm = s.ViewIssue("1")
            form.tabInfo.SelectedTab = form.tabAttach
            form.lstFiles.SelectedIndex = 0
            form.btnAttDelete.PerformClick()
            ' carol did not add the file, so her delete is refused and the list keeps its single
            ' item.
            Assert.Equal("You are not allowed to delete this file", s.Ui.Messages.Single())
            Assert.Equal(1, form.lstFiles.Items.Count)
        End Using
    End Sub
End Class
