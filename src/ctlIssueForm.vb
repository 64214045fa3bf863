' Edits one bug-tracking issue inside an EnvDTE window. ShowIssue builds one labelled input
' control per issue field, places it in a group panel picked by field name or layout position, and
' links each control to its field through a binder object. Save checks required fields, sends the
' issue to BTService, and rebinds the existing controls to the returned issue through SwitchIssue
' instead of rebuilding them. History, remarks and attachments are loaded into tabs only for
' issues that already have a number. BTService and Win must be set before use, and ShowIssue must
' run once before SwitchIssue, which only reuses the controls it finds in arrFieldControls and
' arrNotyCheckboxes.
Option Explicit On 
Imports System.Windows.Forms
Imports System.Data
Imports System.IO

Public Class ctlIssueForm
  Inherits System.Windows.Forms.UserControl
  Public BTService As SynoNix.Calsatia.BugTrackingWse
  Public Issue As SynoNix.Calsatia.BugTrackingIssue
  ''' <summary>
  ''' The window's caption is set to "Issue #" plus the number whenever a saved issue is shown,
  ''' saved or switched.
  ''' </summary>
  Public Win As EnvDTE.Window
  ''' <summary>
  ''' When set and the issue is new, ShowIssue prefills the title and description fields from this
  ''' task.
  ''' </summary>
  Public NewIssueTask As EnvDTE.TaskItem
  Public DateFormat As String = ""
  ''' <summary>
  ''' Set while fields are drawn or rebound; ShowRemarks does nothing while it is Nothing.
  ''' </summary>
  Public RemarksField As SynoNix.Calsatia.IssueField = Nothing
  ''' <summary>
  ''' Set by Save just before the service call and passed to ShowInfo by SwitchIssue, so the remarks
  ''' tab is reloaded only after a save that included remark text.
  ''' </summary>
  Public RemarksAdded As Boolean = False

  ''' <summary>
  ''' Holds every field control in build order; each is found later by its Name, which equals its
  ''' field's SystemName.
  ''' </summary>
  Private arrFieldControls As New ArrayList
  ''' <summary>
  ''' Keyed by SystemName &amp; "_notify", the same key SwitchIssue uses to find the checkbox again.
  ''' </summary>
  Private arrNotyCheckboxes As New Collections.Hashtable
  Private Const MIN_TABINFO_HEIGHT As Integer = 155
  ''' <summary>
  ''' -1 means the limit has not been fetched yet; GetMaxAttachmentSize caches the service value
  ''' here.
  ''' </summary>
  Private MaxAttachmentSize As Integer = -1

#Region " Windows Form Designer generated code "

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub

#End Region

#Region "Display Issue Methods"
  Public Sub ShowIssue(ByVal Issue As SynoNix.Calsatia.BugTrackingIssue)
    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    Me.Issue = Issue
    ' Issue number 0 marks an unsaved issue.
    If Issue.IssueNumber = 0 Then
      If Not IsNothing(NewIssueTask) Then
        ' The prefill applies only when the first two fields are title and description in that
        ' order and are writable.
        If Issue.FieldsArray(0).SystemName = "title" And Not Issue.FieldsArray(0).IsReadOnly Then Issue.FieldsArray(0).Value = NewIssueTask.Description
        If Issue.FieldsArray(1).SystemName = "description" And Not Issue.FieldsArray(1).IsReadOnly Then
          ' Any exception while reading the task's file or line is ignored, so the description may
          ' keep only the "File:" line.
          Try
            Issue.FieldsArray(1).Value = "File: " & NewIssueTask.FileName
            ' Only a line feed is added here; BindControl later turns it into CrLf, so a text box
            ' shows two lines.
            Issue.FieldsArray(1).Value &= ControlChars.Lf & "Line: " & NewIssueTask.Line
          Catch
          End Try
        End If
      End If
    Else
      Win.Caption = "Issue #" & Issue.IssueNumber
    End If

    ' DrawField brings each row to the front, so with top docking each later field appears below
    ' the earlier ones.
    For Each fld As SynoNix.Calsatia.IssueField In Issue.FieldsArray
      DrawField(fld)
      If fld.SystemName = "remarks" Then RemarksField = fld
    Next

    ' DrawField has grown each group by its rows' heights, so the strip takes the tallest group's
    ' height.
    pnlShortFields.Height = System.Math.Max(System.Math.Max(grpLeft.Height, grpRight.Height), grpMid.Height)

    'Dock the short fields
    grpLeft.Dock = DockStyle.Left
    grpMid.Dock = DockStyle.Fill
    grpRight.Dock = DockStyle.Right

    ShowOrHideForm(True)
    ShowInfo()
    SetWidths()
    tabInfo.SelectedIndex = 0
    ShowSubmittedOn()
    If Issue.IsReadOnly Then
      btnSaveUp.Enabled = False
      btnSaveDown.Enabled = False
    End If
    System.Windows.Forms.Cursor.Current = Cursors.Default
  End Sub
  ''' <summary>
  ''' Each part gets a third of the strip; grpMid, docked Fill, takes what is left. Dividing gives a
  ''' Double that is rounded on assignment, so a 1000-pixel strip gives widths of 333.
  ''' </summary>
  Private Sub SetWidths()
    grpLeft.Width = pnlShortFields.Width / 3
    grpRight.Width = pnlShortFields.Width / 3
    pnlFixedInVers.Width = pnlShortFields.Width / 3
    lblSubmittedOn.Width = pnlShortFields.Width / 3
    grpLeft.ResumeLayout(True)
    SetHistoryColumnsWidth()
  End Sub
  ''' <summary>
  ''' The five columns take 10%, 10%, 20%, 30% and 30% of the strip width, e.g. 80, 80, 160, 240 and
  ''' 240 for 800 pixels. With any columns present, five are needed.
  ''' </summary>
  Private Sub SetHistoryColumnsWidth()
    If lstHistory.Columns.Count = 0 Then Return
    lstHistory.Columns(0).Width = pnlShortFields.Width / 10
    lstHistory.Columns(1).Width = pnlShortFields.Width / 10
    lstHistory.Columns(2).Width = pnlShortFields.Width / 5
    lstHistory.Columns(3).Width = pnlShortFields.Width * 0.3
    lstHistory.Columns(4).Width = pnlShortFields.Width * 0.3
  End Sub
  ''' <summary>
  ''' Each field becomes a row panel holding a label docked left and the control docked top. Docking
  ''' works from the back of the z-order, so the label, added after the control, claims its left
  ''' strip first.
  ''' </summary>
  Private Sub DrawField(ByVal fld As SynoNix.Calsatia.IssueField)
    Dim pnl As Panel
    Dim lbl As Label
    Dim pntTarget As Control
    Dim ctrlField As Control

    pnl = New Panel
    pnl.Dock = DockStyle.Top

    lbl = New Label
    lbl.Dock = DockStyle.Left

    ' Required fields get a star, e.g. "Title*:".
    lbl.Text = fld.Caption & IIf(fld.IsRequired, "*:", ":")
    ctrlField = BuildFieldControl(fld)
    ctrlField.Dock = DockStyle.Top
    pnl.DockPadding.Right = 5 'Let space between control and sides
    pnl.DockPadding.Bottom = 5 'Let space between control and sides

    pnl.Controls.Add(ctrlField)
    pnl.Controls.Add(lbl)

    'Set the panel's height according to control's height
    pnl.Height = ctrlField.Height + 5

    If fld.CanNotify Then
      ' Added last, so this panel is at the back and docks first, taking the right edge before the
      ' label and control.
      pnl.Controls.Add(BuildNotifyCheck(fld))
    End If

    'Put the pnl in the corresponding panel of the group control
    pntTarget = GetFieldPanel(fld)
    pntTarget.Controls.Add(pnl)
    pnl.BringToFront()
    'Set the group panel's height
    pntTarget.Height += pnl.Height
  End Sub
  ''' <summary>
  ''' Builds a 37-pixel strip: an 18-pixel checkbox plus a 19-pixel picture docked right.
  ''' </summary>
  Private Function BuildNotifyCheck(ByVal fld As SynoNix.Calsatia.IssueField) As Panel
    Dim pnl As Panel
    Dim noty As CheckBox
    Dim boxNoty As NotifyBoxBinder
    Dim pict As PictureBox

    pnl = New Panel
    pnl.Width = 37
    noty = New CheckBox
    noty.Width = 18
    pnl.Dock = DockStyle.Right
    noty.FlatStyle = FlatStyle.System
    noty.Name = fld.SystemName & "_notify" 'To recognize when comes to modification.
    ' Hashtable.Add throws if two notifiable fields share a SystemName.
    arrNotyCheckboxes.Add(noty.Name, noty)
    boxNoty = New NotifyBoxBinder(fld, noty)
    pict = New PictureBox
    pict.Width = 19
    pict.Dock = DockStyle.Right
    pnl.Controls.Add(noty)
    ' The image comes from this control's own resources under the key "pic.Image".
    pict.Image = CType(New System.Resources.ResourceManager(GetType(ctlIssueForm)).GetObject("pic.Image"), System.Drawing.Image)
    pnl.Controls.Add(pict)
    pnl.DockPadding.Top = 4

    Return pnl
  End Function
  ''' <summary>
  ''' A FieldType not listed here leaves a plain Control, which BindControl then leaves unbound.
  ''' </summary>
  Private Function BuildFieldControl(ByVal fld As SynoNix.Calsatia.IssueField) As Control
    Dim ctrlField As Control = New Control
    Select Case fld.Layout.FieldType
      Case "text"
        ctrlField = New TextBox
        If fld.Layout.LinesNum > 1 Then
          CType(ctrlField, TextBox).Multiline = True
          ' Height is 20 pixels per line, e.g. 4 lines give 80.
          CType(ctrlField, TextBox).Height = fld.Layout.LinesNum * 20
          CType(ctrlField, TextBox).ScrollBars = ScrollBars.Both
        End If
      Case "checkbox"
        ctrlField = New CheckBox
        CType(ctrlField, CheckBox).FlatStyle = FlatStyle.System
      Case "dropdown"
        ctrlField = New ComboBox
        CType(ctrlField, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList
      Case "date"
        ctrlField = New DateTimePicker
      Case "listbox"
        ctrlField = New ListBox
        CType(ctrlField, ListBox).Height = 60
        CType(ctrlField, ListBox).SelectionMode = SelectionMode.MultiExtended
    End Select
    BindControl(ctrlField, fld)
    ' The name must equal the field's SystemName, because FindControl and SwitchIssue match
    ' controls to fields by it.
    ctrlField.Name = fld.SystemName
    If fld.IsReadOnly Then ctrlField.Enabled = False
    arrFieldControls.Add(ctrlField)
    Return ctrlField
  End Function

  ''' <summary>
  ''' WM_SETFOCUS (&amp;H7) on the user control is passed on to the active child, or to the first
  ''' tab stop if none is active. The base handler is skipped for that message.
  ''' </summary>
  Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
    If m.Msg = &H7 Then 'SetFocus
      If Me.ActiveControl Is Nothing Then
        Me.SelectNextControl(Me, True, True, True, False)
      Else
        Me.ActiveControl.Focus()
      End If
    Else
      MyBase.WndProc(m)
    End If
  End Sub

  Private Sub ShowSubmittedOn()
    lblSubmittedOn.Text = IIf(Issue.IssueNumber = 0, "", "Submitted On: " & Issue.SubmittedOn)
  End Sub
  ''' <summary>
  ''' Called both when controls are built and on every switch, so each call makes new binders for
  ''' the given field. Text values have every line feed turned into CrLf first, e.g. "a" &amp; Lf
  ''' &amp; "b" becomes "a" &amp; CrLf &amp; "b".
  ''' </summary>
  Private Sub BindControl(ByVal ctl As Control, ByVal fld As SynoNix.Calsatia.IssueField)
    Dim txtBind As TextBinder
    Dim chkBind As CheckBoxBinder
    Dim cmbBind As ComboBinder
    Dim dateBind As DateBinder
    Dim lstBind As ListBoxBinder
    Select Case fld.Layout.FieldType
      Case "text"
        fld.Value = fld.Value.Replace(Chr(10), ControlChars.CrLf) 'Convert LineFeeds to CarriageReturn-LineFeed
        txtBind = New TextBinder(fld, CType(ctl, TextBox))
      Case "checkbox"
        chkBind = New CheckBoxBinder(fld, CType(ctl, CheckBox))
      Case "dropdown"
        cmbBind = New ComboBinder(fld, CType(ctl, ComboBox))
      Case "date"
        dateBind = New DateBinder(fld, CType(ctl, DateTimePicker), DateFormat)
      Case "listbox"
        lstBind = New ListBoxBinder(fld, CType(ctl, ListBox))
    End Select

  End Sub
  ''' <summary>
  ''' Reuses the existing controls. Each control's name must exist among the new issue's fields,
  ''' since the looked-up field is used right away.
  ''' </summary>
  Private Sub SwitchIssue(ByVal NewIssue As SynoNix.Calsatia.BugTrackingIssue)
    Me.Issue = NewIssue
    Dim fld As SynoNix.Calsatia.IssueField
    Dim boxNoty As NotifyBoxBinder

    For i As Integer = 0 To arrFieldControls.Count - 1
      fld = GetFieldBySystemName(CType(arrFieldControls.Item(i), Control).Name)
      BindControl(CType(arrFieldControls.Item(i), Control), fld)
      If fld.SystemName = "remarks" Then RemarksField = fld
      If fld.CanNotify Then
        boxNoty = New NotifyBoxBinder(fld, CType(arrNotyCheckboxes.Item(fld.SystemName & "_notify"), CheckBox))
      End If
    Next

    ShowSubmittedOn()
    ' Attachments are not reloaded here, and remarks are reloaded only when RemarksAdded, as last
    ' set by Save, is True.
    ShowInfo(RemarksAdded, False)
    Win.Caption = "Issue #" & Me.Issue.IssueNumber
  End Sub
  ''' <summary>
  ''' The three special field names take priority over layout position; any other position gives
  ''' Nothing.
  ''' </summary>
  Private Function GetFieldPanel(ByVal fld As SynoNix.Calsatia.IssueField) As Control
    Select Case fld.SystemName
      Case "remarks"
        Return grpBottom
      Case "fixed_by"
        Return pnlFixedBy
      Case "fixed_in_version"
        Return pnlFixedInVers
    End Select
    Select Case fld.Layout.Position
      Case "LongMid"
        Return grpTop
      Case "ShortLeft"
        Return grpLeft
      Case "ShortMid"
        Return grpMid
      Case "ShortRight"
        Return grpRight
    End Select
    Return Nothing
  End Function
  Private Function GetFieldBySystemName(ByVal FieldName As String) As SynoNix.Calsatia.IssueField
    For Each fld As SynoNix.Calsatia.IssueField In Issue.FieldsArray
      If fld.SystemName = FieldName Then Return fld
    Next
    Return Nothing
  End Function
#End Region

#Region "Save Issue Methods"
  Public Function Save() As SynoNix.Calsatia.BugTrackingIssue
    If ValidateFields() Then
      System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
      Try
        ' Worked out before the call while RemarksField still points at the edited issue;
        ' SwitchIssue then replaces it with the returned issue's field.
        RemarksAdded = Not IsNothing(RemarksField) AndAlso RemarksField.Value.Trim <> ""
        Dim i As SynoNix.Calsatia.BugTrackingIssue = BTService.SaveIssue(Issue)
        Win.Caption = "Issue #" & i.IssueNumber
        SwitchIssue(i)
        MsgBox("Issue #" & i.IssueNumber & " was successfully saved", MsgBoxStyle.Information, "Calsatia")
      Catch ex As Exception
        ' On failure the control keeps the unsaved issue and its edits.
        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
      End Try

      System.Windows.Forms.Cursor.Current = Cursors.Default
    End If
    Return Nothing
  End Function

  ''' <summary>
  ''' Stops at the first required field whose trimmed value is empty, so "   " fails too, and moves
  ''' focus to the control with the same SystemName.
  ''' </summary>
  Private Function ValidateFields() As Boolean
    For Each fld As SynoNix.Calsatia.IssueField In Issue.FieldsArray
      If fld.IsRequired And Trim(fld.Value) = "" Then
        MsgBox(fld.Caption & " must be filled", MsgBoxStyle.Exclamation, "Calsatia")
        FindControl(fld.SystemName).Focus()
        Return False
      End If
    Next
    Return True
  End Function
  Private Function FindControl(ByVal Name As String) As Control
    Dim i As Integer
    For i = 0 To arrFieldControls.Count - 1
      If CType(arrFieldControls.Item(i), Control).Name = Name Then Return CType(arrFieldControls.Item(i), Control)
    Next
    Return Nothing
  End Function
#End Region

#Region "Event Handlers"
  Private Sub pnlShortFields_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlShortFields.Resize
    SetWidths()
  End Sub
  Private Sub btnSaveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveDown.Click
    Save()
  End Sub
  Private Sub btnSaveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUp.Click
    Save()
  End Sub


  ''' <summary>
  ''' For a new issue the remarks tab is removed and nothing is loaded. Otherwise the selected tab
  ''' is saved and restored, since ShowRemarks can remove and re-add pages.
  ''' </summary>
  Private Sub ShowInfo(Optional ByVal handleRemarks As Boolean = True, Optional ByVal handleAttachments As Boolean = True)
    'Remove the Remarks tab if it is a new issue
    If Issue.IssueNumber = 0 Then
      tabInfo.TabPages.Remove(tabRemarks)
      Return
    End If

    Dim CurrTab As TabPage = tabInfo.SelectedTab

    tabInfo.Visible = True
    ShowHistory()
    If handleRemarks Then ShowRemarks()
    If handleAttachments Then ShowAttachments()

    ' The tabs are at least 155 pixels high and grow to fit history or remarks plus 25, e.g. a
    ' 300-pixel history gives 325.
    tabInfo.Height = MIN_TABINFO_HEIGHT
    If lstHistory.Height + 25 > tabInfo.Height Then tabInfo.Height = lstHistory.Height + 25
    If RemarksBoard.Height + 25 > tabInfo.Height Then tabInfo.Height = RemarksBoard.Height + 25

    tabInfo.SelectedTab = CurrTab
  End Sub

  ''' <summary>
  ''' Rows in a row that share date, time and user are grouped: only the first shows those three
  ''' cells, the rest show blanks. The list starts at 24 pixels and grows by each row's height, so
  ''' it never scrolls.
  ''' </summary>
  Private Sub ShowHistory()
    Dim lstItem As ListViewItem
    Dim lastRowDateTime As String
    Dim dt As DataTable
    Dim dr As DataRow

    Try
      lstHistory.Items.Clear()
      lstHistory.Height = 24
      lastRowDateTime = ""

      dt = BTService.GetIssueHistory(Issue.IssueNumber).Tables(0)

      For Each dr In dt.Rows
        If lastRowDateTime <> dr("Date").ToString & dr("Time").ToString & dr("UserName").ToString Then
          lstItem = New ListViewItem(dr("Date").ToString)
          lstItem.SubItems.Add(dr("Time").ToString)
          lstItem.SubItems.Add(dr("UserName").ToString)
        Else
          lstItem = New ListViewItem(" ")
          lstItem.SubItems.Add(" ")
          lstItem.SubItems.Add(" ")
        End If
        lstItem.SubItems.Add(dr("FieldName").ToString)
        lstItem.SubItems.Add(dr("Change").ToString)
        lstHistory.Items.Add(lstItem)
        lstHistory.Height += lstItem.GetBounds(ItemBoundsPortion.ItemOnly).Height
        lastRowDateTime = dr("Date").ToString & dr("Time").ToString & dr("UserName").ToString
      Next

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
    End Try
  End Sub

  Private Sub ShowRemarks()
    Dim ShowTabs As Boolean
    Dim dt As DataTable
    Dim dr As DataRow

    Try

      If IsNothing(RemarksField) Then Return
      dt = BTService.GetIssueRemarks(Issue.IssueNumber).Tables(0)

      ' Three pages is taken to mean the remarks tab is already present.
      ShowTabs = tabInfo.TabPages.Count = 3

      If dt.Rows.Count > 0 Then
        tabRemarks.Text = RemarksField.Caption & " (" & dt.Rows.Count & ")"
        ' The board is hidden while it is cleared and refilled, then shown again.
        RemarksBoard.Visible = False
        RemarksBoard.Clear()
        For Each dr In dt.Rows
          RemarksBoard.AddRemark(dr("Remarks").ToString, dr("Date").ToString & " " & dr("time").ToString, dr("userName").ToString)
        Next
        RemarksBoard.Visible = True
        If Not ShowTabs Then
          ' Attachments is removed and re-added so that remarks comes before it.
          tabInfo.TabPages.Remove(tabAttach)
          tabInfo.TabPages.Add(tabRemarks)
          tabInfo.TabPages.Add(tabAttach)
        End If
      Else
        If ShowTabs Then
          tabInfo.TabPages.Remove(tabRemarks)
        End If
      End If

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
    End Try

  End Sub

  Private Sub ShowAttachments()
    Dim Attachments() As String
    Dim Attachment As String

    Try
      lstFiles.Items.Clear()
      Attachments = BTService.GetIssueAttachments(Issue.IssueNumber)

      For Each Attachment In Attachments
        ' Shows the text after the last comma and keeps the full string as the item value, e.g.
        ' "12,report.txt" shows "report.txt".
        lstFiles.Items.Add(New ListItem(Attachment.Split(","c)(Attachment.Split(","c).Length - 1), Attachment))
      Next
      tabAttach.Text = "Attachments (" & Attachments.Length & ")"
      btnAttOpen.Enabled = False
      btnAttDelete.Enabled = False
      ' Adding stays disabled when the limit is 0 or could not be fetched.
      btnAttAdd.Enabled = GetMaxAttachmentSize() > 0

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
    End Try

  End Sub

  Private Sub lstFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFiles.SelectedIndexChanged
    ' Open and Delete are turned off again only by ShowAttachments.
    If lstFiles.SelectedIndex > -1 Then
      btnAttOpen.Enabled = True
      btnAttDelete.Enabled = True
    End If
  End Sub

  Private Sub btnAttDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttDelete.Click
    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    Try
      ' Deletion uses the full stored string, not the shown name; any result other than OK is
      ' reported as not allowed.
      If BTService.DeleteAttachment(Issue.IssueNumber, CType(lstFiles.SelectedItem, ListItem).Value) = SynoNix.Calsatia.DeleteAttachmentResult.OK Then
        ShowAttachments()
      Else
        MsgBox("You are not allowed to delete this file", MsgBoxStyle.Exclamation, "Calsatia")
      End If
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
    End Try
    System.Windows.Forms.Cursor.Current = Cursors.Default
  End Sub

  Private Sub btnAttAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttAdd.Click
    Try
      Dim d As OpenFileDialog
      d = New OpenFileDialog
      If d.ShowDialog() = Windows.Forms.DialogResult.OK Then
        Dim fi As IO.FileInfo = New IO.FileInfo(d.FileName)
        ' The extension is lowercased first, so ".EXE" is blocked as well.
        Select Case fi.Extension.ToLower
          Case ".bat", ".exe", ".com", ".config", ".asp", ".aspx", ".asmx"
            MsgBox("Executable files are not allowed", MsgBoxStyle.Exclamation, "Calsatia")
            Exit Sub
          Case Else
        End Select
        ' The file length in bytes is compared with the service limit.
        If fi.Length > GetMaxAttachmentSize() Then
          MsgBox("File size exceeds the limit", MsgBoxStyle.Exclamation, "Calsatia")
          Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Using file As FileStream = New FileStream(d.FileName, FileMode.Open, FileAccess.Read)
          Dim att As Microsoft.Web.Services2.Attachments.Attachment
          att = New Microsoft.Web.Services2.Attachments.Attachment("none", file)
          ' The file stream is attached to the next request's context, and AddAttachment sends it
          ' with the file name; Using closes the stream after the call.
          BTService.RequestSoapContext.Attachments.Add(att)
          BTService.AddAttachment(Issue.IssueNumber, fi.Name)
        End Using
        ShowAttachments()
        System.Windows.Forms.Cursor.Current = Cursors.Default
      End If
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
    End Try
  End Sub

  Private Sub btnAttOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttOpen.Click
    Dim target As Uri = Nothing
    ' Only an absolute http or https value is passed to Process.Start; anything else, such as a
    ' plain file name, only gives the message.
    If Uri.TryCreate(CType(lstFiles.SelectedItem, ListItem).Value, UriKind.Absolute, target) AndAlso _
       (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
      Process.Start(target.AbsoluteUri)
    Else
      MsgBox("This attachment cannot be opened", MsgBoxStyle.Exclamation, "Calsatia")
    End If
  End Sub

  ''' <summary>
  ''' On failure the function ends without a value and returns 0, and the cache stays at -1 so the
  ''' next call asks the service again.
  ''' </summary>
  Private Function GetMaxAttachmentSize() As Integer
    Try
      If MaxAttachmentSize = -1 Then MaxAttachmentSize = BTService.GetMaxAttachmentSize()
      Return MaxAttachmentSize
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
    End Try
  End Function

#End Region


  Private Sub ShowOrHideForm(ByVal Visible As Boolean)
    btnSaveUp.Visible = Visible
    btnSaveDown.Visible = Visible
    grpTop.Visible = Visible
    grpLeft.Visible = Visible
    grpMid.Visible = Visible
    grpRight.Visible = Visible
    grpBottom.Visible = Visible
  End Sub

#Region "Show Issue"
  Public Sub ShowGetNumber()
    grpGetNumber.Visible = True

    ' Prefills the box with the number of the issue already shown.
    If Not IsNothing(Issue) Then txtNum.Text = Issue.IssueNumber.ToString
    txtNum.Select()

  End Sub
  Private Sub btnShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShow.Click
    ' Decides between building the form for the first time and rebinding the existing controls.
    Dim IssueShown As Boolean = Not IsNothing(Issue)
    If Not IsNumeric(Trim(txtNum.Text)) Then
      MsgBox("Please type a valid issue number", MsgBoxStyle.Exclamation, "Calsatia")
      txtNum.Select()
      Exit Sub
    End If

    Try
      ' CInt rounds non-whole input, e.g. "12.5" becomes 12 by banker's rounding.
      Dim FoundIssue As SynoNix.Calsatia.BugTrackingIssue = BTService.GetIssueByNum(CInt(txtNum.Text))
      If IsNothing(FoundIssue) Then
        MsgBox("Issue number " & txtNum.Text & " was not found", MsgBoxStyle.Exclamation, "Calsatia")
        txtNum.Select()
        Exit Sub
      End If
      If Not IssueShown Then
        ShowIssue(FoundIssue)
      Else
        SwitchIssue(FoundIssue)
      End If
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
    End Try
  End Sub

  Private Sub txtNum_EnterPressed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNum.EnterPressed
    btnShow_Click(Nothing, Nothing)
  End Sub

  Public Class CustomTextBox
    Inherits System.Windows.Forms.TextBox

    ''' <summary>
    ''' Runs before the key reaches the containing window, so returning True here keeps Enter inside
    ''' a multiline box.
    ''' </summary>
    Public Overrides Function PreProcessMessage(ByRef msg As System.Windows.Forms.Message) As Boolean
      Dim AddLines As Boolean
      Dim bi, af As String
      Dim CurPos As Integer

      ' Enter in a multiline box replaces the selection with CrLf. For "abcd" with the caret at 2,
      ' the text becomes "ab" & CrLf & "cd" with the caret at 4.
      ' Only the key-down message (WM_KEYDOWN, &H100) counts; the character message carries Enter's code too.
      If msg.Msg = &H100 AndAlso msg.WParam.ToInt64 = Keys.Enter AndAlso Multiline Then
        'This should be the Enter Key...
        CurPos = SelectionStart
        bi = Text.Substring(0, CurPos)
        af = Text.Substring(CurPos + SelectionLength)
        Text = bi & ControlChars.CrLf & af
        SelectionStart = CurPos + 2
        AddLines = True
      Else
        AddLines = MyBase.PreProcessMessage(msg)
      End If

      ' True when the line break was added here or the base class handled the key.
      Return AddLines
    End Function
  End Class
#End Region

End Class
