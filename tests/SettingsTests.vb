Imports SynoNix.Calsatia

Public Class SettingsTests
    Private ReadOnly SettingsFile As String = IO.Path.Combine(Utils.GetAddinPath(), "SynoNix.settings")

    <Fact>
    Public Sub SettingsSurviveSaveAndLoadWithThePasswordEncrypted()
        IO.File.Delete(SettingsFile)
        Settings.LoadSetting()
        Assert.Equal("", "" & Settings.AppSetting("acc"))

        Settings.AppSetting("versioncheckinterval") = "7"
        Settings.UpdateLoginInfo("acme", "alice", "s3cret-pass")
        Assert.DoesNotContain("s3cret-pass", IO.File.ReadAllText(SettingsFile))

        Settings.AppSetting.Clear()
        Settings.LoadSetting()
        Assert.Equal("acme", Settings.AppSetting("acc"))
        Assert.Equal("alice", Settings.AppSetting.Item("user"))
        Assert.Equal("s3cret-pass", Settings.AppSetting("pass"))
        Assert.Equal("7", Settings.AppSetting("versioncheckinterval"))
        IO.File.Delete(SettingsFile)
    End Sub
End Class

Public Class DateBinderTests
    <Fact>
    Public Sub DateBinderReadsAndWritesTheAccountsFormat()
        Dim fld As New IssueField With {.Value = "05/03/2024"}
        Dim picker As New DateTimePicker
        Dim binder As New DateBinder(fld, picker, "dd/MM/yyyy")
        Assert.Equal(New Date(2024, 3, 5), picker.Value.Date)
        picker.Value = New Date(2025, 12, 31)
        Assert.Equal("31/12/2025", fld.Value)

        Dim empty As New IssueField With {.Value = ""}
        Dim binder2 As New DateBinder(empty, New DateTimePicker, "dd/MM/yyyy")
        Assert.Equal("", empty.Value)
    End Sub
End Class
