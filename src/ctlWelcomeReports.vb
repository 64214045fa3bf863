' Shows two lists of welcome reports from a bug-tracking web service and opens a chosen report in
' a new tool window. It also holds binder classes that tie a Calsatia.IssueField to a WinForms
' control in both directions. ShowReports needs BTService set first, and OpenRep hands BTService,
' cnObj and the add-in objects on to the new report control. Each binder loads the field into its
' control when constructed and writes later control changes back from an event handler. The
' binders store a check box as "Yes" or an empty string, and a multi-select list as comma-joined
' text.
Partial Public Class ctlWelcomeReports

    Public _applicationObject As EnvDTE80.DTE2
    Public _addInInstance As EnvDTE.AddIn
    Public BTService As Calsatia.BugTrackingWse
    ''' <summary>
    ''' Passed on to every report window that OpenRep creates.
    ''' </summary>
    Public cnObj As Connect

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Public Sub New(ByVal appObj As EnvDTE80.DTE2, ByVal addIn As EnvDTE.AddIn)
        Me.InitializeComponent()
        _applicationObject = appObj
        _addInInstance = addIn
    End Sub

    Public Sub ShowReports()
        Try
            ' Table 0 fills the left pane and table 1 the right, so the service must return at
            ' least two tables or the catch below runs.
            Dim ds As DataSet = BTService.GetWelcomeReports
            ShowOneSide(ds.Tables(0), Me.lstRepLeft, Me.grpLeft)
            ShowOneSide(ds.Tables(1), Me.lstRepRight, Me.grpRight)
        Catch ex As Exception
            ' The error is only shown, so a pane may stay empty or half filled.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
        End Try
    End Sub

    Private Sub ShowOneSide(ByVal tbl As DataTable, ByVal lst As ListView, ByVal grp As GroupBox)
        ' Drops a three-character ordering prefix, so "1. Open Issues" titles the group "Open
        ' Issues".
        If tbl.TableName.StartsWith("1. ") Or tbl.TableName.StartsWith("2. ") Then
            grp.Text = tbl.TableName.Substring(3)
        Else
            grp.Text = tbl.TableName
        End If
        ' Only the second header is renamed, and the list view must already have at least two
        ' columns. Rows are appended without clearing, so a second call adds to the first.
        lst.Columns(1).Text = tbl.Columns(1).ColumnName
        Dim item As ListViewItem
        Dim row As DataRow
        For Each row In tbl.Rows
            item = New ListViewItem(row(0).ToString)
            item.SubItems.Add(row(1).ToString)
            ' The third column holds the report id that OpenRep receives.
            item.SubItems.Add(row(2).ToString)
            lst.Items.Add(item)
        Next
    End Sub

    Private Sub lstRepLeft_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRepLeft.SelectedIndexChanged
        ' The button is usable only while a row is selected, so its click handler always finds
        ' SelectedItems(0).
        btnShowRepLeft.Enabled = lstRepLeft.SelectedItems.Count > 0
    End Sub

    Private Sub lstRepLeft_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRepLeft.DoubleClick
        OpenRep(Me.lstRepLeft.SelectedItems(0).SubItems(2).Text)
    End Sub
    Private Sub OpenRep(ByVal RepID As String)
        Dim ctl As New ctlQuickReport
        Dim win As EnvDTE.Window
        ' The window is created first, and then the control gets its service and window before it
        ' loads its lists and the chosen report.
        win = Utils.CreateToolWindow(cnObj, ctl, "Issue Report", _applicationObject, _addInInstance, BTService, "SynoNix.ctlQuickReport")
        ctl.BTService = BTService
        ctl.Win = win
        ctl.cnObj = cnObj
        ctl.ShowList()
        ctl.ShowWelcomeReport(RepID)
        ctl.Dock = DockStyle.Fill
    End Sub

    Private Sub btnShowRepLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowRepLeft.Click
        OpenRep(Me.lstRepLeft.SelectedItems(0).SubItems(2).Text)
    End Sub

    Private Sub pnlMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMain.Resize
        ' The left group takes half the panel: a width of 601 gives 300.5, which is rounded to 300
        ' when stored as an integer.
        Me.grpLeft.Width = Me.pnlMain.Width / 2
        SetWidths()
    End Sub

    Private Sub lstRepRight_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRepRight.SelectedIndexChanged
        btnShowRepRight.Enabled = lstRepRight.SelectedItems.Count > 0
    End Sub

    Private Sub btnShowRepRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowRepRight.Click
        OpenRep(Me.lstRepRight.SelectedItems(0).SubItems(2).Text)
    End Sub

    Private Sub lstRepRight_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRepRight.DoubleClick
        OpenRep(Me.lstRepRight.SelectedItems(0).SubItems(2).Text)
    End Sub
    Private Sub SetWidths()
        ' Leaves 70 pixels for the other columns, so a 300-pixel list gets a 230-pixel second
        ' column.
        Me.lstRepLeft.Columns(1).Width = Me.lstRepLeft.Width - 70
        Me.lstRepRight.Columns(1).Width = Me.lstRepRight.Width - 70
    End Sub
End Class

Public Class TextBinder
    Dim fld As Calsatia.IssueField
    WithEvents txt As TextBox
    Public Sub New(ByVal fld As Calsatia.IssueField, ByVal txt As TextBox)
        Me.fld = fld
        Me.txt = txt
        ' txt is already wired at this point, so this raises TextChanged and writes the same value
        ' back.
        txt.Text = fld.Value
    End Sub


    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt.TextChanged
        fld.Value = txt.Text
    End Sub
End Class

Public Class CheckBoxBinder
    Dim fld As Calsatia.IssueField
    WithEvents chk As CheckBox
    Public Sub New(ByVal fld As Calsatia.IssueField, ByVal chk As CheckBox)
        Me.fld = fld
        Me.chk = chk
        ' Only the exact text "Yes" checks the box, and unchecking stores an empty string.
        chk.Checked = (fld.Value = "Yes")
    End Sub

    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        fld.Value = IIf(chk.Checked, "Yes", "").ToString
    End Sub
End Class

Public Class ComboBinder
    Dim fld As Calsatia.IssueField
    WithEvents Combo As ComboBox
    Public Sub New(ByVal fld As Calsatia.IssueField, ByVal Combo As ComboBox)
        Me.fld = fld
        Me.Combo = Combo
        Combo.Items.Clear()
        Combo.Items.AddRange(fld.ValueList)
        ' If the value is not in ValueList, nothing is selected. Combo is wired before this line,
        ' so a match raises the handler at once.
        Combo.SelectedItem = fld.Value
    End Sub

    Private Sub Combo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo.SelectedIndexChanged
        fld.Value = Combo.SelectedItem.ToString
    End Sub
End Class

Public Class ListBoxBinder
    Dim fld As Calsatia.IssueField
    WithEvents lst As ListBox
    Public Sub New(ByVal fld As Calsatia.IssueField, ByVal lst As ListBox)
        Dim item As String
        Me.fld = fld
        Me.lst = lst
        ' lst is already wired, so each SetSelected below rebuilds fld.Value. After the loop it
        ' holds only the stored items found in the list, in list order.
        lst.Items.Clear()
        lst.Items.AddRange(fld.ValueList)
        For Each item In fld.Value.Split(",")
            ' Commas inside an item are stored as character code 199 and turned back into commas
            ' before lookup.
            item = item.Replace(Chr(199), ",")
            Dim index As Integer = lst.Items.IndexOf(item)
            If index >= 0 Then lst.SetSelected(index, True)
        Next
    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        Dim item As String
        ' Rebuilt from scratch on every change, in list order rather than click order. For
        ' example, "A" and "B,C" become "A,B" followed by code 199 and then "C".
        fld.Value = ""
        For Each item In lst.SelectedItems
            fld.Value &= item.Replace(",", Chr(199)) & ","
        Next
        ' Drops the trailing comma, and no selection leaves an empty string.
        fld.Value = fld.Value.TrimEnd(",")
    End Sub
End Class

Public Class NotifyBoxBinder
    Dim fld As Calsatia.IssueField
    WithEvents chk As CheckBox
    Public Sub New(ByVal fld As Calsatia.IssueField, ByVal chk As CheckBox)
        Me.fld = fld
        Me.chk = chk
        ' Binds the field's notification flag, not its value.
        chk.Checked = fld.SendNotification
    End Sub

    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        fld.SendNotification = chk.Checked
    End Sub
End Class

Public Class DateBinder
    Dim fld As Calsatia.IssueField
    Dim dateFormat As String
    WithEvents picker As DateTimePicker
    Public Sub New(ByVal fld As Calsatia.IssueField, ByVal picker As DateTimePicker, ByVal dateFormat As String)
        Me.fld = fld
        Me.dateFormat = dateFormat
        picker.Format = DateTimePickerFormat.Custom
        ' An empty value shows a blank picker and stays empty until a date is picked;
        ' opening the calendar takes the date it opens on, so that date can be picked too.
        If fld.Value = "" Then
            picker.CustomFormat = " "
        Else
            picker.CustomFormat = dateFormat
            ' The stored text must match dateFormat exactly, or ParseExact throws.
            picker.Value = DateTime.ParseExact(fld.Value, dateFormat, Globalization.CultureInfo.InvariantCulture)
        End If
        ' Wired only after setup, so setting Value above does not write the field back.
        Me.picker = picker
    End Sub

    Private Sub picker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles picker.ValueChanged, picker.DropDown
        picker.CustomFormat = dateFormat
        ' A new CustomFormat alone doesn't repaint the picker under Mono.
        picker.Invalidate()
        ' Saved in the same format and culture that the constructor parses.
        fld.Value = picker.Value.ToString(dateFormat, Globalization.CultureInfo.InvariantCulture)
    End Sub
End Class
