Imports SynoNix.Calsatia

Public Class SettingsTests
    <Fact>
    Public Sub SettingsSurviveSaveAndLoadWithThePasswordEncrypted()
        ' Deleting first makes LoadSetting start with no file; the "" & prefix turns a missing
        ' value into an empty string for the comparison.
        IO.File.Delete(Settings.SettingsFile())
        Settings.LoadSetting()
        Assert.Equal("", "" & Settings.AppSetting("acc"))

        Settings.AppSetting("versioncheckinterval") = "7"
        Settings.UpdateLoginInfo("acme", "alice", "s3cret-pass")
        ' The password must not reach the file as plain text, yet the interval set before this
        ' call is expected back after the reload.
        Assert.DoesNotContain("s3cret-pass", IO.File.ReadAllText(Settings.SettingsFile()))

        ' Clearing before loading makes the asserts below read what came from the file, not what
        ' stayed in memory.
        Settings.AppSetting.Clear()
        Settings.LoadSetting()
        Assert.Equal("acme", Settings.AppSetting("acc"))
        Assert.Equal("alice", Settings.AppSetting.Item("user"))
        Assert.Equal("s3cret-pass", Settings.AppSetting("pass"))
        Assert.Equal("7", Settings.AppSetting("versioncheckinterval"))
        IO.File.Delete(Settings.SettingsFile())

        ' Decrypted data that names any type but a string is refused.
        Dim crypt As New SymEncryptObject
        Dim key() As Byte = crypt.CreateKeyBytesFromPassword("key")
        ' Both calls use the same key, so the exception comes from the stored type rather than a
        ' key mismatch.
        Assert.Throws(Of Runtime.Serialization.SerializationException)(Function() crypt.DecryptFromString(crypt.EncryptToString(New Collections.ArrayList, key), key))
    End Sub
End Class

Public Class BinderTests
    <Fact>
    Public Sub DateBinderReadsAndWritesTheAccountsFormat()
        Dim fld As New IssueField With {.Value = "05/03/2024"}
        Dim picker As New DateTimePicker
        ' Under dd/MM/yyyy, 05/03/2024 is 5 March and not 3 May; changing the picker writes back
        ' in the same format.
        Dim binder As New DateBinder(fld, picker, "dd/MM/yyyy")
        Assert.Equal(New Date(2024, 3, 5), picker.Value.Date)
        picker.Value = New Date(2025, 12, 31)
        Assert.Equal("31/12/2025", fld.Value)

        Dim empty As New IssueField With {.Value = ""}
        Dim emptyPicker As New DateTimePicker
        Dim binder2 As New DateBinder(empty, emptyPicker, "dd/MM/yyyy")
        Assert.Equal("", empty.Value)
        ' Picking the date that the empty field's picker already holds changes no value; the calendar's opening counts.
        Ui.Raise(emptyPicker, "DropDown")
        ' The invariant culture keeps the expected text independent of the machine's date
        ' settings.
        Assert.Equal(emptyPicker.Value.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture), empty.Value)
    End Sub

    <Fact>
    Public Sub BindersWriteCheckBoxesListsAndNotificationsInTheServicesForm()
        Dim blocker As New IssueField With {.Value = "Yes"}
        Dim chk As New CheckBox
        Dim chkBinder As New CheckBoxBinder(blocker, chk)
        Assert.True(chk.Checked)
        chk.Checked = False
        ' Unchecking writes an empty string, not No.
        Assert.Equal("", blocker.Value)

        Dim platforms As New IssueField With {.Value = "Linux", .ValueList = {"Windows", "Linux", "Mac, old"}}
        Dim lst As New ListBox With {.SelectionMode = SelectionMode.MultiExtended}
        Dim lstBinder As New ListBoxBinder(platforms, lst)
        Assert.Equal({"Linux"}, lst.SelectedItems.Cast(Of String))
        lst.SetSelected(2, True)
        ' Selected items are joined with commas, so the comma inside "Mac, old" is stored as
        ' Chr(199). Linux plus "Mac, old" gives Linux, a comma, Mac, Chr(199) and " old".
        Assert.Equal("Linux,Mac" & Chr(199) & " old", platforms.Value)

        Dim status As New IssueField With {.SendNotification = False}
        Dim notify As New CheckBox
        Dim notifyBinder As New NotifyBoxBinder(status, notify)
        notify.Checked = True
        ' Checking the box sets SendNotification, which started False.
        Assert.True(status.SendNotification)
    End Sub
End Class
